' Holds the order settings as metadata XML data that XmlSerializer maps property by property. Each
' of the four Boolean settings has an XmlIgnore'd Specified flag that decides whether its element
' is written, and that the serializer sets to True when it reads the element. This lets a settings
' document carry only the options it means to change, instead of forcing False onto every option
' it leaves out. Accessors only read or write their backing fields.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class OrderSettings
        Inherits Metadata
        
        Private enableNegativeQuantityField As Boolean
        
        ''' <summary>
        ''' Starts False, so enableNegativeQuantity is left out of the XML until this flag is set to
        ''' True, even if the value was set.
        ''' </summary>
        Private enableNegativeQuantityFieldSpecified As Boolean
        
        Private enableOrdersField As Boolean
        
        Private enableOrdersFieldSpecified As Boolean
        
        Private enableReductionOrdersField As Boolean
        
        Private enableReductionOrdersFieldSpecified As Boolean
        
        Private enableZeroQuantityField As Boolean
        
        Private enableZeroQuantityFieldSpecified As Boolean
        
        Public Property enableNegativeQuantity() As Boolean
            Get
                Return Me.enableNegativeQuantityField
            End Get
            Set
                Me.enableNegativeQuantityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Found by the serializer through its name, which is the value property's name plus
        ''' Specified; renaming either side breaks the link without any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableNegativeQuantitySpecified() As Boolean
            Get
                Return Me.enableNegativeQuantityFieldSpecified
            End Get
            Set
                Me.enableNegativeQuantityFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Writing False for real needs enableOrdersSpecified set to True. Otherwise False and
        ''' absent look the same in the output, because both write nothing.
        ''' </summary>
        Public Property enableOrders() As Boolean
            Get
                Return Me.enableOrdersField
            End Get
            Set
                Me.enableOrdersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableOrdersSpecified() As Boolean
            Get
                Return Me.enableOrdersFieldSpecified
            End Get
            Set
                Me.enableOrdersFieldSpecified = value
            End Set
        End Property
        
        Public Property enableReductionOrders() As Boolean
            Get
                Return Me.enableReductionOrdersField
            End Get
            Set
                Me.enableReductionOrdersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableReductionOrdersSpecified() As Boolean
            Get
                Return Me.enableReductionOrdersFieldSpecified
            End Get
            Set
                Me.enableReductionOrdersFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Has no coupling to enableNegativeQuantity in this class; any combination of the two can
        ''' be held and written.
        ''' </summary>
        Public Property enableZeroQuantity() As Boolean
            Get
                Return Me.enableZeroQuantityField
            End Get
            Set
                Me.enableZeroQuantityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After a read, True here means the enableZeroQuantity element was present, so its value
        ''' came from the XML rather than from the default False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enableZeroQuantitySpecified() As Boolean
            Get
                Return Me.enableZeroQuantityFieldSpecified
            End Get
            Set
                Me.enableZeroQuantityFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
