' Describes a summary layout grid and the items placed on it, which XmlSerializer maps to and from
' the metadata namespace. SummaryLayout gives a label, three integer sizes, a style and a flat
' array of SummaryLayoutItem objects. Each item places a field or a custom link at integer X, Y
' and Z positions. The X size and X position have no Specified flag and are always written, while
' the Y and Z values appear only when their flags are True. No member checks that item positions
' fall within the layout's sizes.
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
    Public Class SummaryLayout
        
        Private masterLabelField As String
        
        ''' <summary>
        ''' An Integer with no Specified flag, so it is written on every serialization, as 0 if
        ''' never set.
        ''' </summary>
        Private sizeXField As Integer
        
        Private sizeYField As Integer
        
        ''' <summary>
        ''' A Boolean field defaults to False, so sizeY stays out of the XML until this is set, even
        ''' after sizeY is given a value.
        ''' </summary>
        Private sizeYFieldSpecified As Boolean
        
        Private sizeZField As Integer
        
        Private sizeZFieldSpecified As Boolean
        
        Private summaryLayoutItemsField() As SummaryLayoutItem
        
        Private summaryLayoutStyleField As SummaryLayoutStyle
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Worked case: sizeX = 3, sizeY = 2 with sizeYSpecified False, and sizeZ unset, writes
        ''' only the sizeX element among the three sizes. Setting sizeYSpecified to True adds sizeY
        ''' with the text 2.
        ''' </summary>
        Public Property sizeX() As Integer
            Get
                Return Me.sizeXField
            End Get
            Set
                Me.sizeXField = value
            End Set
        End Property
        
        Public Property sizeY() As Integer
            Get
                Return Me.sizeYField
            End Get
            Set
                Me.sizeYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sizeYSpecified() As Boolean
            Get
                Return Me.sizeYFieldSpecified
            End Get
            Set
                Me.sizeYFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' sizeZ follows the same rule as sizeY, through sizeZSpecified; the two flags are
        ''' independent.
        ''' </summary>
        Public Property sizeZ() As Integer
            Get
                Return Me.sizeZField
            End Get
            Set
                Me.sizeZField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sizeZSpecified() As Boolean
            Get
                Return Me.sizeZFieldSpecified
            End Get
            Set
                Me.sizeZFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Items are written as repeated summaryLayoutItems elements with no wrapper, in array
        ''' order; the array reference is stored as given.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("summaryLayoutItems")>  _
        Public Property summaryLayoutItems() As SummaryLayoutItem()
            Get
                Return Me.summaryLayoutItemsField
            End Get
            Set
                Me.summaryLayoutItemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Has no Specified flag, unlike sizeY and sizeZ, so no separate switch controls whether it
        ''' is written.
        ''' </summary>
        Public Property summaryLayoutStyle() As SummaryLayoutStyle
            Get
                Return Me.summaryLayoutStyleField
            End Get
            Set
                Me.summaryLayoutStyleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one cell of a summary layout, holding a field name or a custom link together with
    ''' its grid position.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SummaryLayoutItem
        
        ''' <summary>
        ''' customLink and field are separate strings, and each one is written when it is not
        ''' Nothing; nothing here enforces that only one of them is set.
        ''' </summary>
        Private customLinkField As String
        
        Private fieldField As String
        
        ''' <summary>
        ''' An Integer with no flag, so every item writes a posX element, 0 if it was never set.
        ''' </summary>
        Private posXField As Integer
        
        Private posYField As Integer
        
        Private posYFieldSpecified As Boolean
        
        Private posZField As Integer
        
        Private posZFieldSpecified As Boolean
        
        Public Property customLink() As String
            Get
                Return Me.customLinkField
            End Get
            Set
                Me.customLinkField = value
            End Set
        End Property
        
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property posX() As Integer
            Get
                Return Me.posXField
            End Get
            Set
                Me.posXField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when posYSpecified is True. An item with posY = 1 but no flag set sends no
        ''' Y position at all.
        ''' </summary>
        Public Property posY() As Integer
            Get
                Return Me.posYField
            End Get
            Set
                Me.posYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property posYSpecified() As Boolean
            Get
                Return Me.posYFieldSpecified
            End Get
            Set
                Me.posYFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' posZ is independent of posY; either one can be written without the other, depending only
        ''' on its own Specified flag.
        ''' </summary>
        Public Property posZ() As Integer
            Get
                Return Me.posZField
            End Get
            Set
                Me.posZField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On read this becomes True only when the item's XML contains a posZ element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property posZSpecified() As Boolean
            Get
                Return Me.posZFieldSpecified
            End Get
            Set
                Me.posZFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
