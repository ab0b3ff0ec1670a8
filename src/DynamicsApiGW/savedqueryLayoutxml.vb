' XmlSerializer mappings for a grid layout document: a root holding one grid element, the grid
' holding one row, and the row holding repeated cell elements. Each level stores its values in
' private backing fields reached through property accessors. Every attribute except select is kept
' as a String, including those declared as xs:integer, so numbers and flags come back as text for
' callers to parse. Attributes absent from the XML stay Nothing, and attributes with no matching
' property are skipped on read. Element and attribute names come from the property names as
' written, so their case must match the XML.
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class savedqueryLayoutxml

    ''' <summary>
    ''' Plain element mapping: because the property carries no attribute, the child element is named
    ''' grid after the property.
    ''' </summary>
    Private gridField As savedqueryLayoutxmlGrid

    '''<remarks/>
    Public Property grid() As savedqueryLayoutxmlGrid
        Get
            ' Returns Nothing when the document has no grid element, so any walk down grid, row
            ' and cell must check each level for Nothing.
            Return Me.gridField
        End Get
        Set(value As savedqueryLayoutxmlGrid)
            Me.gridField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class savedqueryLayoutxmlGrid

    ''' <summary>
    ''' A single row rather than an array, so this layout models one row element per grid.
    ''' </summary>
    Private rowField As savedqueryLayoutxmlGridRow

    ''' <summary>
    ''' name and the other String attributes are written only when not Nothing.
    ''' </summary>
    Private nameField As String

    ''' <summary>
    ''' The only non-String attribute. It is a value type with no Specified flag, so select is
    ''' always written, as false when unset, and reading accepts the xs:boolean forms true, false, 1
    ''' and 0.
    ''' </summary>
    Private selectField As Boolean

    Private previewField As String

    ''' <summary>
    ''' preview, icon, jump, iconrenderer and multilinerows are untyped strings whose text passes
    ''' through as read.
    ''' </summary>
    Private iconField As String

    Private jumpField As String

    ''' <summary>
    ''' XmlSerializer maps xs:integer to String, so [object] arrives as text such as "1" and must be
    ''' parsed before any numeric use.
    ''' </summary>
    Private objectField As String

    ''' <summary>
    ''' Likewise xs:integer held as text, so a flag test compares strings such as "1" rather than a
    ''' Boolean.
    ''' </summary>
    Private disableInlineEditingField As String

    Private iconrendererField As String

    Private multilinerowsField As String

    '''<remarks/>
    Public Property row() As savedqueryLayoutxmlGridRow
        Get
            Return Me.rowField
        End Get
        Set(value As savedqueryLayoutxmlGridRow)
            Me.rowField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [select]() As Boolean
        Get
            Return Me.selectField
        End Get
        Set(value As Boolean)
            Me.selectField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property preview() As String
        Get
            Return Me.previewField
        End Get
        Set(value As String)
            Me.previewField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property icon() As String
        Get
            Return Me.iconField
        End Get
        Set(value As String)
            Me.iconField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property jump() As String
        Get
            Return Me.jumpField
        End Get
        Set(value As String)
            Me.jumpField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property [object]() As String
        Get
            Return Me.objectField
        End Get
        Set(value As String)
            Me.objectField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property disableInlineEditing() As String
        Get
            Return Me.disableInlineEditingField
        End Get
        Set(value As String)
            Me.disableInlineEditingField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property iconrenderer() As String
        Get
            Return Me.iconrendererField
        End Get
        Set(value As String)
            Me.iconrendererField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property multilinerows() As String
        Get
            Return Me.multilinerowsField
        End Get
        Set(value As String)
            Me.multilinerowsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class savedqueryLayoutxmlGridRow

    ''' <summary>
    ''' XmlElementAttribute("cell") writes each entry as a cell child directly under row, in array
    ''' order, with no wrapper element; Nothing writes no cells.
    ''' </summary>
    Private cellField() As savedqueryLayoutxmlGridRowCell

    Private nameField As String

    ''' <summary>
    ''' id and multiobjectidfield are plain strings; no GUID or number parsing happens here.
    ''' </summary>
    Private idField As String

    Private multiobjectidfieldField As String

    Private layoutstyleField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("cell")> _
    Public Property cell() As savedqueryLayoutxmlGridRowCell()
        Get
            Return Me.cellField
        End Get
        Set(value As savedqueryLayoutxmlGridRowCell())
            Me.cellField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(value As String)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property multiobjectidfield() As String
        Get
            Return Me.multiobjectidfieldField
        End Get
        Set(value As String)
            Me.multiobjectidfieldField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property layoutstyle() As String
        Get
            Return Me.layoutstyleField
        End Get
        Set(value As String)
            Me.layoutstyleField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1590.0")> _
<System.SerializableAttribute()> _
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class savedqueryLayoutxmlGridRowCell

    Private nameField As String

    ''' <summary>
    ''' xs:integer text, so a width of 100 is held as "100" and needs parsing before arithmetic.
    ''' </summary>
    Private widthField As String

    ''' <summary>
    ''' Backs the LabelId attribute, whose capital L stays in the XML name because no name is passed
    ''' to XmlAttributeAttribute, so a lowercase labelid in a document does not bind.
    ''' </summary>
    Private labelIdField As String

    Private labelField As String

    Private descField As String

    ''' <summary>
    ''' ishidden, disableSorting and disableMetaDataBinding are xs:integer text, so a test for "1"
    ''' compares strings.
    ''' </summary>
    Private ishiddenField As String

    Private disableSortingField As String

    Private disableMetaDataBindingField As String

    ''' <summary>
    ''' cellType is free text, not an enum, so unknown values read without error.
    ''' </summary>
    Private cellTypeField As String

    ''' <summary>
    ''' The two image-provider attributes are independent strings; nothing here requires them to be
    ''' set together.
    ''' </summary>
    Private imageproviderwebresourceField As String

    Private imageproviderfunctionnameField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property width() As String
        Get
            Return Me.widthField
        End Get
        Set(value As String)
            Me.widthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabelId() As String
        Get
            Return Me.labelIdField
        End Get
        Set(value As String)
            Me.labelIdField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property desc() As String
        Get
            Return Me.descField
        End Get
        Set(value As String)
            Me.descField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property ishidden() As String
        Get
            Return Me.ishiddenField
        End Get
        Set(value As String)
            Me.ishiddenField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property disableSorting() As String
        Get
            Return Me.disableSortingField
        End Get
        Set(value As String)
            Me.disableSortingField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property disableMetaDataBinding() As String
        Get
            Return Me.disableMetaDataBindingField
        End Get
        Set(value As String)
            Me.disableMetaDataBindingField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property cellType() As String
        Get
            Return Me.cellTypeField
        End Get
        Set(value As String)
            Me.cellTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property imageproviderwebresource() As String
        Get
            Return Me.imageproviderwebresourceField
        End Get
        Set(value As String)
            Me.imageproviderwebresourceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property imageproviderfunctionname() As String
        Get
            Return Me.imageproviderfunctionnameField
        End Get
        Set(value As String)
            ' Like every setter in these classes, it stores the value as given, with no trimming
            ' or checks.
            Me.imageproviderfunctionnameField = value
        End Set
    End Property
End Class
