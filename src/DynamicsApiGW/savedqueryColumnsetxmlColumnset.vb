' XmlSerializer mappings for a filter element and the condition elements nested inside it. Both
' carry column, operator and value as attributes, and the filter adds a type attribute. Reading
' fills the private backing fields through the property setters. Writing emits each non-null
' attribute and one condition element per array entry. The operator attribute is written only when
' its paired operatorSpecified flag is True.
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class savedqueryColumnsetxmlColumnsetFilter

    ''' <summary>
    ''' Serialized directly as repeated condition children with no wrapper element; Nothing writes
    ''' no condition elements.
    ''' </summary>
    Private conditionField() As savedqueryColumnsetxmlColumnsetFilterCondition

    Private columnField As String

    Private operatorField As [operator]

    ''' <summary>
    ''' Backs operatorSpecified. XmlSerializer writes operator only when this is True and sets it
    ''' True when it reads the attribute, which is how an absent operator is told apart from eq, the
    ''' zero member.
    ''' </summary>
    Private operatorFieldSpecified As Boolean

    Private valueField As String

    ''' <summary>
    ''' Kept as free text rather than filterType, so any type value round-trips without being
    ''' matched against the and/or members.
    ''' </summary>
    Private typeField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("condition")> _
    Public Property condition() As savedqueryColumnsetxmlColumnsetFilterCondition()
        Get
            Return Me.conditionField
        End Get
        Set(value As savedqueryColumnsetxmlColumnsetFilterCondition())
            Me.conditionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property column() As String
        Get
            Return Me.columnField
        End Get
        Set(value As String)
            Me.columnField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [operator]() As [operator]
        Get
            Return Me.operatorField
        End Get
        Set(value As [operator])
            ' Assigning an operator leaves operatorSpecified untouched, so code building a filter
            ' must also set that flag, or the value is dropped when written.
            Me.operatorField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property operatorSpecified() As Boolean
        Get
            Return Me.operatorFieldSpecified
        End Get
        Set(value As Boolean)
            Me.operatorFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set(value As String)
            Me.typeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class savedqueryColumnsetxmlColumnsetFilterCondition

    Private columnField As String

    Private operatorField As [operator]

    ''' <summary>
    ''' Same pairing as on the filter: while this is False, the operator attribute is omitted even
    ''' if operatorField was assigned.
    ''' </summary>
    Private operatorFieldSpecified As Boolean

    ''' <summary>
    ''' A missing value attribute reads back as Nothing, not as an empty string.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property column() As String
        Get
            Return Me.columnField
        End Get
        Set(value As String)
            Me.columnField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [operator]() As [operator]
        Get
            Return Me.operatorField
        End Get
        Set(value As [operator])
            Me.operatorField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property operatorSpecified() As Boolean
        Get
            Return Me.operatorFieldSpecified
        End Get
        Set(value As Boolean)
            Me.operatorFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property
End Class
