' Defines plain data classes that XmlSerializer maps to and from elements of the Salesforce
' metadata SOAP namespace: dashboard components, the tables, columns, filters and sort settings
' nested in them, and custom tabs with their action overrides. Each object only holds data.
' Callers or the serializer fill its properties, and the serializer reads them back when writing
' XML; no member validates or transforms a value. DashboardComponentSection holds
' DashboardComponent entries, which hold table columns, filter columns and flex-table properties,
' and those hold component columns and sort info. Each value-type member is paired with an
' XmlIgnore'd Specified flag that must be True for the value to be written.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' One dashboard component, held as a flat bag of optional settings; the type attribute places
    ''' its elements in the metadata namespace, and DebuggerStepThrough makes the debugger step over
    ''' every accessor. Serializable lets runtime serializers copy the private fields, Specified
    ''' flags included, while XmlSerializer sees only the public properties. A new instance has
    ''' every string, array and nested object Nothing and every flag False, so serializing it
    ''' untouched writes only a componentType element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardComponent
        
        ''' <summary>
        ''' Each value field that has a companion FieldSpecified flag is optional in the output: the
        ''' flag, not the value, decides whether the element is written, because a Boolean, Double,
        ''' Integer or enum can never be Nothing.
        ''' </summary>
        Private autoselectColumnsFromReportField As Boolean
        
        ''' <summary>
        ''' Backs autoselectColumnsFromReportSpecified. The serializer sets the flag to True when it
        ''' reads the matching element, so after deserializing, False here means the element was
        ''' absent, not that the setting was False.
        ''' </summary>
        Private autoselectColumnsFromReportFieldSpecified As Boolean
        
        ''' <summary>
        ''' chartAxisRange, chartAxisRangeMax and chartAxisRangeMin each carry their own flag, so a
        ''' max can be written without a min; nothing checks that min is below max or that the range
        ''' type agrees with them.
        ''' </summary>
        Private chartAxisRangeField As ChartRangeType
        
        Private chartAxisRangeFieldSpecified As Boolean
        
        Private chartAxisRangeMaxField As Double
        
        Private chartAxisRangeMaxFieldSpecified As Boolean
        
        Private chartAxisRangeMinField As Double
        
        Private chartAxisRangeMinFieldSpecified As Boolean
        
        ''' <summary>
        ''' Array fields have no flag: a Nothing array writes no elements, and each entry writes one
        ''' chartSummary element directly inside the component, with no wrapper element around the
        ''' group.
        ''' </summary>
        Private chartSummaryField() As ChartSummary
        
        Private componentChartThemeField As ChartTheme
        
        Private componentChartThemeFieldSpecified As Boolean
        
        ''' <summary>
        ''' componentType has no Specified partner, so it is always written; on an instance where it
        ''' was never assigned it holds the enum's zero value rather than being left out.
        ''' </summary>
        Private componentTypeField As DashboardComponentType
        
        Private dashboardFilterColumnsField() As DashboardFilterColumn
        
        Private dashboardTableColumnField() As DashboardTableColumn
        
        Private displayUnitsField As ChartUnits
        
        Private displayUnitsFieldSpecified As Boolean
        
        ''' <summary>
        ''' String fields have no flag either. Nothing omits the element, while an empty string
        ''' still writes an empty element, so to drop a value from the output set it to Nothing
        ''' rather than to an empty string.
        ''' </summary>
        Private drillDownUrlField As String
        
        Private drillEnabledField As Boolean
        
        Private drillEnabledFieldSpecified As Boolean
        
        Private drillToDetailEnabledField As Boolean
        
        Private drillToDetailEnabledFieldSpecified As Boolean
        
        Private enableHoverField As Boolean
        
        Private enableHoverFieldSpecified As Boolean
        
        Private expandOthersField As Boolean
        
        Private expandOthersFieldSpecified As Boolean
        
        ''' <summary>
        ''' A nested object rather than a value; when it is Nothing no flexComponentProperties
        ''' element is written, and when set, its own members follow the same Specified and Nothing
        ''' rules as this class.
        ''' </summary>
        Private flexComponentPropertiesField As DashboardFlexTableComponentProperties
        
        Private footerField As String
        
        ''' <summary>
        ''' gaugeMin and gaugeMax are independent. With gaugeMin = 0, gaugeMax = 100 and only
        ''' gaugeMaxSpecified True, the output holds gaugeMax 100 and no gaugeMin, because an
        ''' unflagged zero cannot be told apart from an unset value.
        ''' </summary>
        Private gaugeMaxField As Double
        
        Private gaugeMaxFieldSpecified As Boolean
        
        Private gaugeMinField As Double
        
        Private gaugeMinFieldSpecified As Boolean
        
        Private groupingColumnField() As String
        
        Private headerField As String
        
        ''' <summary>
        ''' The two indicator breakpoints are plain Doubles with separate flags; no code orders
        ''' them, so a breakpoint1 of 80 with a breakpoint2 of 20 is stored and written exactly as
        ''' given.
        ''' </summary>
        Private indicatorBreakpoint1Field As Double
        
        Private indicatorBreakpoint1FieldSpecified As Boolean
        
        Private indicatorBreakpoint2Field As Double
        
        Private indicatorBreakpoint2FieldSpecified As Boolean
        
        ''' <summary>
        ''' The three indicator colour fields are strings passed through unchanged; nothing parses
        ''' them or checks their format.
        ''' </summary>
        Private indicatorHighColorField As String
        
        Private indicatorLowColorField As String
        
        Private indicatorMiddleColorField As String
        
        Private legendPositionField As ChartLegendPosition
        
        Private legendPositionFieldSpecified As Boolean
        
        ''' <summary>
        ''' maxValuesDisplayed accepts any Integer, including zero or negative values, and even a
        ''' positive value stays out of the output until its flag is set.
        ''' </summary>
        Private maxValuesDisplayedField As Integer
        
        Private maxValuesDisplayedFieldSpecified As Boolean
        
        Private metricLabelField As String
        
        Private pageField As String
        
        ''' <summary>
        ''' pageHeightInPixels and scontrolHeightInPixels are separate Integer settings, each with
        ''' its own flag; a height assigned without its flag is left out of the output.
        ''' </summary>
        Private pageHeightInPixelsField As Integer
        
        Private pageHeightInPixelsFieldSpecified As Boolean
        
        Private reportField As String
        
        Private scontrolField As String
        
        Private scontrolHeightInPixelsField As Integer
        
        Private scontrolHeightInPixelsFieldSpecified As Boolean
        
        ''' <summary>
        ''' The show Boolean fields follow the flag rule, which gives each one three states: absent
        ''' (flag False), written as true, or written as false. Setting showPercentage to False
        ''' without the flag is the same as leaving it absent.
        ''' </summary>
        Private showPercentageField As Boolean
        
        Private showPercentageFieldSpecified As Boolean
        
        Private showPicturesOnChartsField As Boolean
        
        Private showPicturesOnChartsFieldSpecified As Boolean
        
        Private showPicturesOnTablesField As Boolean
        
        Private showPicturesOnTablesFieldSpecified As Boolean
        
        Private showRangeField As Boolean
        
        Private showRangeFieldSpecified As Boolean
        
        Private showTotalField As Boolean
        
        Private showTotalFieldSpecified As Boolean
        
        Private showValuesField As Boolean
        
        Private showValuesFieldSpecified As Boolean
        
        ''' <summary>
        ''' sortBy has its own flag like the enum settings above, so leaving sortBySpecified False
        ''' omits the sort choice even after sortBy was assigned.
        ''' </summary>
        Private sortByField As DashboardComponentFilter
        
        Private sortByFieldSpecified As Boolean
        
        Private titleField As String
        
        Private useReportChartField As Boolean
        
        Private useReportChartFieldSpecified As Boolean
        
        ''' <summary>
        ''' Plain pass-through accessor. Assigning True here does not touch
        ''' autoselectColumnsFromReportSpecified, so callers must set both before the value reaches
        ''' the XML.
        ''' </summary>
        Public Property autoselectColumnsFromReport() As Boolean
            Get
                Return Me.autoselectColumnsFromReportField
            End Get
            Set
                Me.autoselectColumnsFromReportField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. The serializer still finds it by name, as the
        ''' property name plus Specified, and consults it when writing autoselectColumnsFromReport.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property autoselectColumnsFromReportSpecified() As Boolean
            Get
                Return Me.autoselectColumnsFromReportFieldSpecified
            End Get
            Set
                Me.autoselectColumnsFromReportFieldSpecified = value
            End Set
        End Property
        
        Public Property chartAxisRange() As ChartRangeType
            Get
                Return Me.chartAxisRangeField
            End Get
            Set
                Me.chartAxisRangeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The pairing depends only on the names matching. If either chartAxisRange or this flag is
        ''' renamed so they no longer match, chartAxisRange is written unconditionally.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property chartAxisRangeSpecified() As Boolean
            Get
                Return Me.chartAxisRangeFieldSpecified
            End Get
            Set
                Me.chartAxisRangeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: to write an axis from 0 to 500, set chartAxisRangeMin = 0 and chartAxisRangeMax
        ''' = 500 and set both Specified flags True; the min flag is needed even though 0 is also
        ''' the default.
        ''' </summary>
        Public Property chartAxisRangeMax() As Double
            Get
                Return Me.chartAxisRangeMaxField
            End Get
            Set
                Me.chartAxisRangeMaxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property chartAxisRangeMaxSpecified() As Boolean
            Get
                Return Me.chartAxisRangeMaxFieldSpecified
            End Get
            Set
                Me.chartAxisRangeMaxFieldSpecified = value
            End Set
        End Property
        
        Public Property chartAxisRangeMin() As Double
            Get
                Return Me.chartAxisRangeMinField
            End Get
            Set
                Me.chartAxisRangeMinField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property chartAxisRangeMinSpecified() As Boolean
            Get
                Return Me.chartAxisRangeMinFieldSpecified
            End Get
            Set
                Me.chartAxisRangeMinFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement with the property's own name makes the array flat: two summaries serialize as
        ''' two sibling chartSummary elements, and reading those back yields a two-element array in
        ''' the same order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chartSummary")>  _
        Public Property chartSummary() As ChartSummary()
            Get
                Return Me.chartSummaryField
            End Get
            Set
                Me.chartSummaryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A theme assigned on its own is dropped from the output until
        ''' componentChartThemeSpecified is also True.
        ''' </summary>
        Public Property componentChartTheme() As ChartTheme
            Get
                Return Me.componentChartThemeField
            End Get
            Set
                Me.componentChartThemeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property componentChartThemeSpecified() As Boolean
            Get
                Return Me.componentChartThemeFieldSpecified
            End Get
            Set
                Me.componentChartThemeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always serialized because it has no Specified partner. Code that builds components by
        ''' hand should assign it explicitly rather than rely on the zero default.
        ''' </summary>
        Public Property componentType() As DashboardComponentType
            Get
                Return Me.componentTypeField
            End Get
            Set
                Me.componentTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Filter columns are written as repeated dashboardFilterColumns elements, each holding one
        ''' DashboardFilterColumn and its column name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dashboardFilterColumns")>  _
        Public Property dashboardFilterColumns() As DashboardFilterColumn()
            Get
                Return Me.dashboardFilterColumnsField
            End Get
            Set
                Me.dashboardFilterColumnsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Table columns are written as repeated dashboardTableColumn elements. Each
        ''' DashboardTableColumn has its own sortBy and showTotal with flags separate from this
        ''' component's settings of the same names.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dashboardTableColumn")>  _
        Public Property dashboardTableColumn() As DashboardTableColumn()
            Get
                Return Me.dashboardTableColumnField
            End Get
            Set
                Me.dashboardTableColumnField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other enum settings here, displayUnits is written only when
        ''' displayUnitsSpecified is True.
        ''' </summary>
        Public Property displayUnits() As ChartUnits
            Get
                Return Me.displayUnitsField
            End Get
            Set
                Me.displayUnitsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property displayUnitsSpecified() As Boolean
            Get
                Return Me.displayUnitsFieldSpecified
            End Get
            Set
                Me.displayUnitsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The drill-down URL is stored as text only. drillEnabled and drillToDetailEnabled are
        ''' independent, and nothing checks that a URL is present when drilling is on.
        ''' </summary>
        Public Property drillDownUrl() As String
            Get
                Return Me.drillDownUrlField
            End Get
            Set
                Me.drillDownUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With drillEnabled = False and drillEnabledSpecified = True, the output carries an
        ''' explicit false; with the flag False the element is omitted and the receiver's own
        ''' default applies.
        ''' </summary>
        Public Property drillEnabled() As Boolean
            Get
                Return Me.drillEnabledField
            End Get
            Set
                Me.drillEnabledField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property drillEnabledSpecified() As Boolean
            Get
                Return Me.drillEnabledFieldSpecified
            End Get
            Set
                Me.drillEnabledFieldSpecified = value
            End Set
        End Property
        
        Public Property drillToDetailEnabled() As Boolean
            Get
                Return Me.drillToDetailEnabledField
            End Get
            Set
                Me.drillToDetailEnabledField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property drillToDetailEnabledSpecified() As Boolean
            Get
                Return Me.drillToDetailEnabledFieldSpecified
            End Get
            Set
                Me.drillToDetailEnabledFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' enableHover and expandOthers below are independent Booleans; each one's flag alone
        ''' decides whether it is sent.
        ''' </summary>
        Public Property enableHover() As Boolean
            Get
                Return Me.enableHoverField
            End Get
            Set
                Me.enableHoverField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableHoverSpecified() As Boolean
            Get
                Return Me.enableHoverFieldSpecified
            End Get
            Set
                Me.enableHoverFieldSpecified = value
            End Set
        End Property
        
        Public Property expandOthers() As Boolean
            Get
                Return Me.expandOthersField
            End Get
            Set
                Me.expandOthersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property expandOthersSpecified() As Boolean
            Get
                Return Me.expandOthersFieldSpecified
            End Get
            Set
                Me.expandOthersFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the same instance that was assigned, so changes made through the returned object
        ''' show up the next time this component is serialized.
        ''' </summary>
        Public Property flexComponentProperties() As DashboardFlexTableComponentProperties
            Get
                Return Me.flexComponentPropertiesField
            End Get
            Set
                Me.flexComponentPropertiesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' header, footer, title and metricLabel are free text with no length or content checks;
        ''' each is omitted while Nothing.
        ''' </summary>
        Public Property footer() As String
            Get
                Return Me.footerField
            End Get
            Set
                Me.footerField = value
            End Set
        End Property
        
        Public Property gaugeMax() As Double
            Get
                Return Me.gaugeMaxField
            End Get
            Set
                Me.gaugeMaxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gaugeMaxSpecified() As Boolean
            Get
                Return Me.gaugeMaxFieldSpecified
            End Get
            Set
                Me.gaugeMaxFieldSpecified = value
            End Set
        End Property
        
        Public Property gaugeMin() As Double
            Get
                Return Me.gaugeMinField
            End Get
            Set
                Me.gaugeMinField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gaugeMinSpecified() As Boolean
            Get
                Return Me.gaugeMinFieldSpecified
            End Get
            Set
                Me.gaugeMinFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each grouping column name becomes its own groupingColumn element, in array order; there
        ''' is no wrapper element and no limit on the count.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("groupingColumn")>  _
        Public Property groupingColumn() As String()
            Get
                Return Me.groupingColumnField
            End Get
            Set
                Me.groupingColumnField = value
            End Set
        End Property
        
        Public Property header() As String
            Get
                Return Me.headerField
            End Get
            Set
                Me.headerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: breakpoints of 20 and 80 need indicatorBreakpoint1Specified and
        ''' indicatorBreakpoint2Specified both True; if only the second flag is set, the output
        ''' carries 80 alone.
        ''' </summary>
        Public Property indicatorBreakpoint1() As Double
            Get
                Return Me.indicatorBreakpoint1Field
            End Get
            Set
                Me.indicatorBreakpoint1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indicatorBreakpoint1Specified() As Boolean
            Get
                Return Me.indicatorBreakpoint1FieldSpecified
            End Get
            Set
                Me.indicatorBreakpoint1FieldSpecified = value
            End Set
        End Property
        
        Public Property indicatorBreakpoint2() As Double
            Get
                Return Me.indicatorBreakpoint2Field
            End Get
            Set
                Me.indicatorBreakpoint2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indicatorBreakpoint2Specified() As Boolean
            Get
                Return Me.indicatorBreakpoint2FieldSpecified
            End Get
            Set
                Me.indicatorBreakpoint2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The high, low and middle colour strings are not tied to the breakpoints by any code;
        ''' each is written whenever it is not Nothing.
        ''' </summary>
        Public Property indicatorHighColor() As String
            Get
                Return Me.indicatorHighColorField
            End Get
            Set
                Me.indicatorHighColorField = value
            End Set
        End Property
        
        Public Property indicatorLowColor() As String
            Get
                Return Me.indicatorLowColorField
            End Get
            Set
                Me.indicatorLowColorField = value
            End Set
        End Property
        
        Public Property indicatorMiddleColor() As String
            Get
                Return Me.indicatorMiddleColorField
            End Get
            Set
                Me.indicatorMiddleColorField = value
            End Set
        End Property
        
        Public Property legendPosition() As ChartLegendPosition
            Get
                Return Me.legendPositionField
            End Get
            Set
                Me.legendPositionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property legendPositionSpecified() As Boolean
            Get
                Return Me.legendPositionFieldSpecified
            End Get
            Set
                Me.legendPositionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: maxValuesDisplayed = 10 with its flag False writes nothing; after
        ''' maxValuesDisplayedSpecified = True the same object writes the element with 10.
        ''' </summary>
        Public Property maxValuesDisplayed() As Integer
            Get
                Return Me.maxValuesDisplayedField
            End Get
            Set
                Me.maxValuesDisplayedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property maxValuesDisplayedSpecified() As Boolean
            Get
                Return Me.maxValuesDisplayedFieldSpecified
            End Get
            Set
                Me.maxValuesDisplayedFieldSpecified = value
            End Set
        End Property
        
        Public Property metricLabel() As String
            Get
                Return Me.metricLabelField
            End Get
            Set
                Me.metricLabelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' page, report and scontrol are plain strings; this class does not require exactly one of
        ''' them, and all three are written if all are set.
        ''' </summary>
        Public Property page() As String
            Get
                Return Me.pageField
            End Get
            Set
                Me.pageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Negative or zero heights are stored as given; only the flag controls output.
        ''' </summary>
        Public Property pageHeightInPixels() As Integer
            Get
                Return Me.pageHeightInPixelsField
            End Get
            Set
                Me.pageHeightInPixelsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pageHeightInPixelsSpecified() As Boolean
            Get
                Return Me.pageHeightInPixelsFieldSpecified
            End Get
            Set
                Me.pageHeightInPixelsFieldSpecified = value
            End Set
        End Property
        
        Public Property report() As String
            Get
                Return Me.reportField
            End Get
            Set
                Me.reportField = value
            End Set
        End Property
        
        Public Property scontrol() As String
            Get
                Return Me.scontrolField
            End Get
            Set
                Me.scontrolField = value
            End Set
        End Property
        
        Public Property scontrolHeightInPixels() As Integer
            Get
                Return Me.scontrolHeightInPixelsField
            End Get
            Set
                Me.scontrolHeightInPixelsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property scontrolHeightInPixelsSpecified() As Boolean
            Get
                Return Me.scontrolHeightInPixelsFieldSpecified
            End Get
            Set
                Me.scontrolHeightInPixelsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting showPercentage through this property leaves showPercentageSpecified unchanged,
        ''' so a value read from XML and then edited keeps whatever flag state the read produced.
        ''' </summary>
        Public Property showPercentage() As Boolean
            Get
                Return Me.showPercentageField
            End Get
            Set
                Me.showPercentageField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showPercentageSpecified() As Boolean
            Get
                Return Me.showPercentageFieldSpecified
            End Get
            Set
                Me.showPercentageFieldSpecified = value
            End Set
        End Property
        
        Public Property showPicturesOnCharts() As Boolean
            Get
                Return Me.showPicturesOnChartsField
            End Get
            Set
                Me.showPicturesOnChartsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showPicturesOnChartsSpecified() As Boolean
            Get
                Return Me.showPicturesOnChartsFieldSpecified
            End Get
            Set
                Me.showPicturesOnChartsFieldSpecified = value
            End Set
        End Property
        
        Public Property showPicturesOnTables() As Boolean
            Get
                Return Me.showPicturesOnTablesField
            End Get
            Set
                Me.showPicturesOnTablesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showPicturesOnTablesSpecified() As Boolean
            Get
                Return Me.showPicturesOnTablesFieldSpecified
            End Get
            Set
                Me.showPicturesOnTablesFieldSpecified = value
            End Set
        End Property
        
        Public Property showRange() As Boolean
            Get
                Return Me.showRangeField
            End Get
            Set
                Me.showRangeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showRangeSpecified() As Boolean
            Get
                Return Me.showRangeFieldSpecified
            End Get
            Set
                Me.showRangeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' showTotal here applies to the component as a whole; each DashboardTableColumn and
        ''' DashboardComponentColumn has a separate showTotal with its own flag.
        ''' </summary>
        Public Property showTotal() As Boolean
            Get
                Return Me.showTotalField
            End Get
            Set
                Me.showTotalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showTotalSpecified() As Boolean
            Get
                Return Me.showTotalFieldSpecified
            End Get
            Set
                Me.showTotalFieldSpecified = value
            End Set
        End Property
        
        Public Property showValues() As Boolean
            Get
                Return Me.showValuesField
            End Get
            Set
                Me.showValuesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showValuesSpecified() As Boolean
            Get
                Return Me.showValuesFieldSpecified
            End Get
            Set
                Me.showValuesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored sort choice even while sortBySpecified is False, so readers should
        ''' check the flag before trusting a deserialized value.
        ''' </summary>
        Public Property sortBy() As DashboardComponentFilter
            Get
                Return Me.sortByField
            End Get
            Set
                Me.sortByField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortBySpecified() As Boolean
            Get
                Return Me.sortByFieldSpecified
            End Get
            Set
                Me.sortByFieldSpecified = value
            End Set
        End Property
        
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' useReportChart is independent of the chart settings above; nothing clears or ignores
        ''' them when it is True.
        ''' </summary>
        Public Property useReportChart() As Boolean
            Get
                Return Me.useReportChartField
            End Get
            Set
                Me.useReportChartField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last of the flag properties; each flag in this class pairs with the property whose name
        ''' it extends, and no flag is set automatically by any setter here.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property useReportChartSpecified() As Boolean
            Get
                Return Me.useReportChartFieldSpecified
            End Get
            Set
                Me.useReportChartFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a single column name, so each filter column becomes its own element with a nested
    ''' column child. An instance whose column is Nothing still writes an empty wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardFilterColumn
        
        Private columnField As String
        
        Public Property column() As String
            Get
                Return Me.columnField
            End Get
            Set
                Me.columnField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Settings for one dashboard table column, reached from
    ''' DashboardComponent.dashboardTableColumn. column is the only string member; every other
    ''' member is a value paired with a Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardTableColumn
        
        ''' <summary>
        ''' aggregateType is sent only when aggregateTypeSpecified is True; unflagged, it falls back
        ''' to the receiver's default rather than to the enum's zero value.
        ''' </summary>
        Private aggregateTypeField As ReportSummaryType
        
        Private aggregateTypeFieldSpecified As Boolean
        
        Private calculatePercentField As Boolean
        
        Private calculatePercentFieldSpecified As Boolean
        
        Private columnField As String
        
        ''' <summary>
        ''' Any Integer is accepted. For example, decimalPlaces = 2 with its flag True writes 2; the
        ''' class never rounds or formats numbers itself.
        ''' </summary>
        Private decimalPlacesField As Integer
        
        Private decimalPlacesFieldSpecified As Boolean
        
        Private showTotalField As Boolean
        
        Private showTotalFieldSpecified As Boolean
        
        ''' <summary>
        ''' This sortBy belongs to the column and is independent of the component-level sortBy; both
        ''' can be set at once.
        ''' </summary>
        Private sortByField As DashboardComponentFilter
        
        Private sortByFieldSpecified As Boolean
        
        Public Property aggregateType() As ReportSummaryType
            Get
                Return Me.aggregateTypeField
            End Get
            Set
                Me.aggregateTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property aggregateTypeSpecified() As Boolean
            Get
                Return Me.aggregateTypeFieldSpecified
            End Get
            Set
                Me.aggregateTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property calculatePercent() As Boolean
            Get
                Return Me.calculatePercentField
            End Get
            Set
                Me.calculatePercentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property calculatePercentSpecified() As Boolean
            Get
                Return Me.calculatePercentFieldSpecified
            End Get
            Set
                Me.calculatePercentFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The column name is passed through unchanged and is omitted entirely while Nothing, which
        ''' leaves a table column with no name in the output.
        ''' </summary>
        Public Property column() As String
            Get
                Return Me.columnField
            End Get
            Set
                Me.columnField = value
            End Set
        End Property
        
        Public Property decimalPlaces() As Integer
            Get
                Return Me.decimalPlacesField
            End Get
            Set
                Me.decimalPlacesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property decimalPlacesSpecified() As Boolean
            Get
                Return Me.decimalPlacesFieldSpecified
            End Get
            Set
                Me.decimalPlacesFieldSpecified = value
            End Set
        End Property
        
        Public Property showTotal() As Boolean
            Get
                Return Me.showTotalField
            End Get
            Set
                Me.showTotalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showTotalSpecified() As Boolean
            Get
                Return Me.showTotalFieldSpecified
            End Get
            Set
                Me.showTotalFieldSpecified = value
            End Set
        End Property
        
        Public Property sortBy() As DashboardComponentFilter
            Get
                Return Me.sortByField
            End Get
            Set
                Me.sortByField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortBySpecified() As Boolean
            Get
                Return Me.sortByFieldSpecified
            End Get
            Set
                Me.sortByFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Flex-table settings reached through DashboardComponent.flexComponentProperties: an ordered
    ''' list of component columns, one sort descriptor and a single optional Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardFlexTableComponentProperties
        
        ''' <summary>
        ''' Column order in this array is the element order in the output; each entry writes one
        ''' flexTableColumn element.
        ''' </summary>
        Private flexTableColumnField() As DashboardComponentColumn
        
        ''' <summary>
        ''' Nested sort settings. Nothing omits them, and no check ties the sortColumn to any entry
        ''' in flexTableColumn.
        ''' </summary>
        Private flexTableSortInfoField As DashboardComponentSortInfo
        
        Private hideChatterPhotosField As Boolean
        
        Private hideChatterPhotosFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("flexTableColumn")>  _
        Public Property flexTableColumn() As DashboardComponentColumn()
            Get
                Return Me.flexTableColumnField
            End Get
            Set
                Me.flexTableColumnField = value
            End Set
        End Property
        
        Public Property flexTableSortInfo() As DashboardComponentSortInfo
            Get
                Return Me.flexTableSortInfoField
            End Get
            Set
                Me.flexTableSortInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' hideChatterPhotos is written only with its flag; False plus the flag sends an explicit
        ''' false.
        ''' </summary>
        Public Property hideChatterPhotos() As Boolean
            Get
                Return Me.hideChatterPhotosField
            End Get
            Set
                Me.hideChatterPhotosField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hideChatterPhotosSpecified() As Boolean
            Get
                Return Me.hideChatterPhotosFieldSpecified
            End Get
            Set
                Me.hideChatterPhotosFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One flex-table column: its report column, a type string, two breakpoints, their order and
    ''' three colour values. Every value member has its own Specified flag, and only reportColumn
    ''' and type are strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardComponentColumn
        
        ''' <summary>
        ''' Example: breakPoint1 = 25 and breakPoint2 = 75 with both flags True are written as
        ''' given; nothing checks their order, and breakPointOrder is a separate Integer that this
        ''' class does not relate to them.
        ''' </summary>
        Private breakPoint1Field As Double
        
        Private breakPoint1FieldSpecified As Boolean
        
        Private breakPoint2Field As Double
        
        Private breakPoint2FieldSpecified As Boolean
        
        Private breakPointOrderField As Integer
        
        Private breakPointOrderFieldSpecified As Boolean
        
        ''' <summary>
        ''' The three range colours are Integers here, unlike the string indicator colours on
        ''' DashboardComponent, so values cannot be copied between the two without conversion.
        ''' </summary>
        Private highRangeColorField As Integer
        
        Private highRangeColorFieldSpecified As Boolean
        
        Private lowRangeColorField As Integer
        
        Private lowRangeColorFieldSpecified As Boolean
        
        Private midRangeColorField As Integer
        
        Private midRangeColorFieldSpecified As Boolean
        
        Private reportColumnField As String
        
        Private showTotalField As Boolean
        
        Private showTotalFieldSpecified As Boolean
        
        ''' <summary>
        ''' type is free text rather than an enum, so any string is accepted and written, and it is
        ''' omitted while Nothing.
        ''' </summary>
        Private typeField As String
        
        Public Property breakPoint1() As Double
            Get
                Return Me.breakPoint1Field
            End Get
            Set
                Me.breakPoint1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property breakPoint1Specified() As Boolean
            Get
                Return Me.breakPoint1FieldSpecified
            End Get
            Set
                Me.breakPoint1FieldSpecified = value
            End Set
        End Property
        
        Public Property breakPoint2() As Double
            Get
                Return Me.breakPoint2Field
            End Get
            Set
                Me.breakPoint2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property breakPoint2Specified() As Boolean
            Get
                Return Me.breakPoint2FieldSpecified
            End Get
            Set
                Me.breakPoint2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' breakPointOrder accepts any Integer and is written only when breakPointOrderSpecified is
        ''' True.
        ''' </summary>
        Public Property breakPointOrder() As Integer
            Get
                Return Me.breakPointOrderField
            End Get
            Set
                Me.breakPointOrderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property breakPointOrderSpecified() As Boolean
            Get
                Return Me.breakPointOrderFieldSpecified
            End Get
            Set
                Me.breakPointOrderFieldSpecified = value
            End Set
        End Property
        
        Public Property highRangeColor() As Integer
            Get
                Return Me.highRangeColorField
            End Get
            Set
                Me.highRangeColorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property highRangeColorSpecified() As Boolean
            Get
                Return Me.highRangeColorFieldSpecified
            End Get
            Set
                Me.highRangeColorFieldSpecified = value
            End Set
        End Property
        
        Public Property lowRangeColor() As Integer
            Get
                Return Me.lowRangeColorField
            End Get
            Set
                Me.lowRangeColorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lowRangeColorSpecified() As Boolean
            Get
                Return Me.lowRangeColorFieldSpecified
            End Get
            Set
                Me.lowRangeColorFieldSpecified = value
            End Set
        End Property
        
        Public Property midRangeColor() As Integer
            Get
                Return Me.midRangeColorField
            End Get
            Set
                Me.midRangeColorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property midRangeColorSpecified() As Boolean
            Get
                Return Me.midRangeColorFieldSpecified
            End Get
            Set
                Me.midRangeColorFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' reportColumn is the only link between this column and report data; it is passed through
        ''' unchanged.
        ''' </summary>
        Public Property reportColumn() As String
            Get
                Return Me.reportColumnField
            End Get
            Set
                Me.reportColumnField = value
            End Set
        End Property
        
        Public Property showTotal() As Boolean
            Get
                Return Me.showTotalField
            End Get
            Set
                Me.showTotalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showTotalSpecified() As Boolean
            Get
                Return Me.showTotalFieldSpecified
            End Get
            Set
                Me.showTotalFieldSpecified = value
            End Set
        End Property
        
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Two strings naming the column and direction of a flex-table sort; neither is checked against
    ''' the table's columns or against any fixed set of directions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardComponentSortInfo
        
        Private sortColumnField As String
        
        Private sortOrderField As String
        
        Public Property sortColumn() As String
            Get
                Return Me.sortColumnField
            End Get
            Set
                Me.sortColumnField = value
            End Set
        End Property
        
        Public Property sortOrder() As String
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Top of the dashboard tree in this code: a column size plus the components placed under it.
    ''' columnSize has no flag and is always written, while a Nothing components array writes
    ''' nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DashboardComponentSection
        
        Private columnSizeField As DashboardComponentSize
        
        Private componentsField() As DashboardComponent
        
        Public Property columnSize() As DashboardComponentSize
            Get
                Return Me.columnSizeField
            End Get
            Set
                Me.columnSizeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each component becomes a sibling components element, in array order, and each is
        ''' serialized with the rules of DashboardComponent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("components")>  _
        Public Property components() As DashboardComponent()
            Get
                Return Me.componentsField
            End Get
            Set
                Me.componentsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Metadata for a custom tab. It inherits from Metadata, so the serializer writes the base
    ''' class's members before the ones declared here. Several target members (url, page, scontrol,
    ''' flexiPage, auraComponent, customObject) can be set together, and nothing here enforces that
    ''' only one is used.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CustomTab
        Inherits Metadata
        
        ''' <summary>
        ''' Entries can be ActionOverride or AppActionOverride instances; the XmlInclude on
        ''' ActionOverride lets the derived type be written with an xsi:type marker.
        ''' </summary>
        Private actionOverridesField() As ActionOverride
        
        Private auraComponentField As String
        
        Private customObjectField As Boolean
        
        Private customObjectFieldSpecified As Boolean
        
        Private descriptionField As String
        
        Private flexiPageField As String
        
        ''' <summary>
        ''' frameHeight, hasSidebar and mobileReady are each sent only when their own flag is True.
        ''' </summary>
        Private frameHeightField As Integer
        
        Private frameHeightFieldSpecified As Boolean
        
        Private hasSidebarField As Boolean
        
        Private hasSidebarFieldSpecified As Boolean
        
        Private iconField As String
        
        Private labelField As String
        
        Private mobileReadyField As Boolean
        
        Private mobileReadyFieldSpecified As Boolean
        
        Private motifField As String
        
        Private pageField As String
        
        Private scontrolField As String
        
        Private splashPageLinkField As String
        
        Private urlField As String
        
        ''' <summary>
        ''' The URL encoding choice is an optional value like the others; url itself is a string and
        ''' is written whenever it is not Nothing, whether or not an encoding is flagged.
        ''' </summary>
        Private urlEncodingKeyField As Encoding
        
        Private urlEncodingKeyFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("actionOverrides")>  _
        Public Property actionOverrides() As ActionOverride()
            Get
                Return Me.actionOverridesField
            End Get
            Set
                Me.actionOverridesField = value
            End Set
        End Property
        
        Public Property auraComponent() As String
            Get
                Return Me.auraComponentField
            End Get
            Set
                Me.auraComponentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' customObject False with its flag True sends an explicit false; leaving the flag False
        ''' omits the element.
        ''' </summary>
        Public Property customObject() As Boolean
            Get
                Return Me.customObjectField
            End Get
            Set
                Me.customObjectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property customObjectSpecified() As Boolean
            Get
                Return Me.customObjectFieldSpecified
            End Get
            Set
                Me.customObjectFieldSpecified = value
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
        
        Public Property flexiPage() As String
            Get
                Return Me.flexiPageField
            End Get
            Set
                Me.flexiPageField = value
            End Set
        End Property
        
        Public Property frameHeight() As Integer
            Get
                Return Me.frameHeightField
            End Get
            Set
                Me.frameHeightField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property frameHeightSpecified() As Boolean
            Get
                Return Me.frameHeightFieldSpecified
            End Get
            Set
                Me.frameHeightFieldSpecified = value
            End Set
        End Property
        
        Public Property hasSidebar() As Boolean
            Get
                Return Me.hasSidebarField
            End Get
            Set
                Me.hasSidebarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hasSidebarSpecified() As Boolean
            Get
                Return Me.hasSidebarFieldSpecified
            End Get
            Set
                Me.hasSidebarFieldSpecified = value
            End Set
        End Property
        
        Public Property icon() As String
            Get
                Return Me.iconField
            End Get
            Set
                Me.iconField = value
            End Set
        End Property
        
        ''' <summary>
        ''' label, icon, motif and description are passed through unchanged; no member fills a
        ''' default label.
        ''' </summary>
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property mobileReady() As Boolean
            Get
                Return Me.mobileReadyField
            End Get
            Set
                Me.mobileReadyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property mobileReadySpecified() As Boolean
            Get
                Return Me.mobileReadyFieldSpecified
            End Get
            Set
                Me.mobileReadyFieldSpecified = value
            End Set
        End Property
        
        Public Property motif() As String
            Get
                Return Me.motifField
            End Get
            Set
                Me.motifField = value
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
        
        Public Property scontrol() As String
            Get
                Return Me.scontrolField
            End Get
            Set
                Me.scontrolField = value
            End Set
        End Property
        
        Public Property splashPageLink() As String
            Get
                Return Me.splashPageLinkField
            End Get
            Set
                Me.splashPageLinkField = value
            End Set
        End Property
        
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        Public Property urlEncodingKey() As Encoding
            Get
                Return Me.urlEncodingKeyField
            End Get
            Set
                Me.urlEncodingKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property urlEncodingKeySpecified() As Boolean
            Get
                Return Me.urlEncodingKeyFieldSpecified
            End Get
            Set
                Me.urlEncodingKeyFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' How one action is overridden. XmlInclude registers AppActionOverride so that values typed as
    ''' ActionOverride, such as CustomTab.actionOverrides entries, can hold the derived class;
    ''' without it, serializing a derived instance through this type throws an
    ''' InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AppActionOverride))>  _
    Public Class ActionOverride
        
        ''' <summary>
        ''' actionName, comment and content are free strings; content is not checked against type,
        ''' and all three are omitted while Nothing.
        ''' </summary>
        Private actionNameField As String
        
        Private commentField As String
        
        Private contentField As String
        
        ''' <summary>
        ''' formFactor is optional; an unflagged value is left out even when it was assigned.
        ''' </summary>
        Private formFactorField As FormFactor
        
        Private formFactorFieldSpecified As Boolean
        
        Private skipRecordTypeSelectField As Boolean
        
        Private skipRecordTypeSelectFieldSpecified As Boolean
        
        ''' <summary>
        ''' type is also optional through its flag, so an override can be written with no type
        ''' element at all.
        ''' </summary>
        Private typeField As ActionOverrideType
        
        Private typeFieldSpecified As Boolean
        
        Public Property actionName() As String
            Get
                Return Me.actionNameField
            End Get
            Set
                Me.actionNameField = value
            End Set
        End Property
        
        Public Property comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
            End Set
        End Property
        
        Public Property content() As String
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
        
        Public Property formFactor() As FormFactor
            Get
                Return Me.formFactorField
            End Get
            Set
                Me.formFactorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property formFactorSpecified() As Boolean
            Get
                Return Me.formFactorFieldSpecified
            End Get
            Set
                Me.formFactorFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' skipRecordTypeSelect follows the three-state flag rule: absent, explicit true or
        ''' explicit false.
        ''' </summary>
        Public Property skipRecordTypeSelect() As Boolean
            Get
                Return Me.skipRecordTypeSelectField
            End Get
            Set
                Me.skipRecordTypeSelectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property skipRecordTypeSelectSpecified() As Boolean
            Get
                Return Me.skipRecordTypeSelectFieldSpecified
            End Get
            Set
                Me.skipRecordTypeSelectFieldSpecified = value
            End Set
        End Property
        
        Public Property type() As ActionOverrideType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property typeSpecified() As Boolean
            Get
                Return Me.typeFieldSpecified
            End Get
            Set
                Me.typeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds pageOrSobjectType to ActionOverride. When an instance sits in an ActionOverride slot,
    ''' the serializer marks its element with xsi:type naming this class, so it is read back as
    ''' AppActionOverride rather than the base type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class AppActionOverride
        Inherits ActionOverride
        
        Private pageOrSobjectTypeField As String
        
        ''' <summary>
        ''' Plain string pass-through; it is omitted while Nothing and written after the inherited
        ''' ActionOverride members.
        ''' </summary>
        Public Property pageOrSobjectType() As String
            Get
                Return Me.pageOrSobjectTypeField
            End Get
            Set
                Me.pageOrSobjectTypeField = value
            End Set
        End Property
    End Class
    
End Namespace
