' Describes a report chart component placed in a layout, which XmlSerializer maps to and from the
' metadata namespace. It holds three strings: a report name, a context filter field and an error
' text. It also holds four Boolean options and a size value. Each Boolean and the size are paired
' with an XmlIgnore'd Specified flag that must be True for that element to be written. Setters
' only store values; no member reads or adjusts another.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ReportChartComponentLayoutItem
        
        ''' <summary>
        ''' Defaults to False; by itself it cannot show whether cacheData was absent or explicitly
        ''' false in the source XML.
        ''' </summary>
        Private cacheDataField As Boolean
        
        Private cacheDataFieldSpecified As Boolean
        
        Private contextFilterableFieldField As String
        
        Private errorField As String
        
        Private hideOnErrorField As Boolean
        
        Private hideOnErrorFieldSpecified As Boolean
        
        Private includeContextField As Boolean
        
        Private includeContextFieldSpecified As Boolean
        
        Private reportNameField As String
        
        Private showTitleField As Boolean
        
        Private showTitleFieldSpecified As Boolean
        
        Private sizeField As ReportChartComponentSize
        
        Private sizeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Setting this to True writes nothing unless cacheDataSpecified is also True.
        ''' </summary>
        Public Property cacheData() As Boolean
            Get
                Return Me.cacheDataField
            End Get
            Set
                Me.cacheDataField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cacheDataSpecified() As Boolean
            Get
                Return Me.cacheDataFieldSpecified
            End Get
            Set
                Me.cacheDataFieldSpecified = value
            End Set
        End Property
        
        Public Property contextFilterableField() As String
            Get
                Return Me.contextFilterableFieldField
            End Get
            Set
                Me.contextFilterableFieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets let the VB keyword Error serve as a property name; the serializer still
        ''' uses the plain element name error.
        ''' </summary>
        Public Property [error]() As String
            Get
                Return Me.errorField
            End Get
            Set
                Me.errorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' hideOnError and the error text are stored independently; nothing here ties the flag to
        ''' whether an error string is present.
        ''' </summary>
        Public Property hideOnError() As Boolean
            Get
                Return Me.hideOnErrorField
            End Get
            Set
                Me.hideOnErrorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hideOnErrorSpecified() As Boolean
            Get
                Return Me.hideOnErrorFieldSpecified
            End Get
            Set
                Me.hideOnErrorFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Worked case: includeContext = True with includeContextSpecified = False writes no
        ''' includeContext element. Setting both writes it with the text true.
        ''' </summary>
        Public Property includeContext() As Boolean
            Get
                Return Me.includeContextField
            End Get
            Set
                Me.includeContextField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property includeContextSpecified() As Boolean
            Get
                Return Me.includeContextFieldSpecified
            End Get
            Set
                Me.includeContextFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is a plain string, written whenever it is not Nothing. Nothing here checks that it
        ''' names an existing report.
        ''' </summary>
        Public Property reportName() As String
            Get
                Return Me.reportNameField
            End Get
            Set
                Me.reportNameField = value
            End Set
        End Property
        
        Public Property showTitle() As Boolean
            Get
                Return Me.showTitleField
            End Get
            Set
                Me.showTitleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The title option reaches the XML only when this flag is True, even when the value is
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showTitleSpecified() As Boolean
            Get
                Return Me.showTitleFieldSpecified
            End Get
            Set
                Me.showTitleFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when sizeSpecified is True; reading XML without a size element leaves both
        ''' this and the flag at their defaults.
        ''' </summary>
        Public Property size() As ReportChartComponentSize
            Get
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read and set by the serializer itself, so code that builds a component by hand must set
        ''' this for the size to be sent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sizeSpecified() As Boolean
            Get
                Return Me.sizeFieldSpecified
            End Get
            Set
                Me.sizeFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
