' Defines Salesforce metadata classes that XmlSerializer maps to and from XML elements in the
' namespace named by each XmlTypeAttribute. Every public property reads and writes exactly one
' private backing field, with no validation, conversion or side effects, so whatever a caller
' assigns is what gets serialized. Parent classes keep their children in arrays: record types hold
' picklist assignments, which hold picklist values; list views hold filters; indexes and field
' sets hold their items. The serializer reads and writes these arrays as repeated elements. Most
' optional Boolean, Integer and enum members have an XmlIgnore'd companion flag whose name ends in
' Specified, and callers must set that flag as well as the value, or the value never reaches the
' XML.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' A bare name/label pair. Both strings start as Nothing, and XmlSerializer omits a Nothing
    ''' string element instead of writing an empty one, so an unset label is absent from the output
    ''' rather than blank. DebuggerStepThrough makes the debugger skip over these one-line
    ''' accessors. Serializable lets formatter-based serializers copy the private fields directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class QuickActionTranslation
        
        ''' <summary>
        ''' The setter stores this field exactly as assigned, so an empty string is written as an
        ''' empty element, while Nothing produces no element at all.
        ''' </summary>
        Private labelField As String
        
        Private nameField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a description to the name/label shape. XmlSerializer emits the elements in member
    ''' declaration order (description, label, name), so reordering these properties changes the
    ''' order of elements in the output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RecordTypeTranslation
        
        ''' <summary>
        ''' Holds free text. Nothing in the class limits its length or content, so any limit has to
        ''' be enforced by whoever fills it in.
        ''' </summary>
        Private descriptionField As String
        
        Private labelField As String
        
        Private nameField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same two-string shape as the other translation classes. Keeping the member names identical
    ''' across them means code that works through late binding under Option Strict Off can read
    ''' label and name from any of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SharingReasonTranslation
        
        ''' <summary>
        ''' Stays Nothing until assigned, and in that state no label element is produced when this
        ''' object is serialized.
        ''' </summary>
        Private labelField As String
        
        Private nameField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Name/label pair with no further state. Because the two members are independent strings, a
    ''' translation can be serialized with a name but no label, or the reverse, without any error
    ''' here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class StandardFieldTranslation
        
        Private labelField As String
        
        Private nameField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries errorMessage in place of label, so code that handles the other translation classes
    ''' generically by a label member does not apply to this one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ValidationRuleTranslation
        
        ''' <summary>
        ''' Written as an element named errorMessage, because the property carries no XmlElement
        ''' rename and the serializer uses the property name.
        ''' </summary>
        Private errorMessageField As String
        
        Private nameField As String
        
        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Name/label pair. Unlike the WebLink class further down, it has no Metadata base, so it
    ''' serializes only these two members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WebLinkTranslation
        
        Private labelField As String
        
        Private nameField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Three independent strings, written in the order description, name, subject. Any of them may
    ''' be Nothing, in which case that element is left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WorkflowTaskTranslation
        
        Private descriptionField As String
        
        Private nameField As String
        
        Private subjectField As String
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property subject() As String
            Get
                Return Me.subjectField
            End Get
            Set
                Me.subjectField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one link definition on top of Metadata. Its Boolean and Integer display options
    ''' each come with a Specified flag. Its enums availability, displayType, linkType and openType
    ''' have no flag, so they are always written, using their zero value when never set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class WebLink
        Inherits Metadata
        
        ''' <summary>
        ''' An enum with no Specified companion, so the serializer always emits it. If a caller
        ''' never assigns it, the output carries the enum's zero value rather than leaving the
        ''' element out.
        ''' </summary>
        Private availabilityField As WebLinkAvailability
        
        Private descriptionField As String
        
        Private displayTypeField As WebLinkDisplayType
        
        ''' <summary>
        ''' Paired with encodingKeyFieldSpecified. Assigning the property alone does not cause it to
        ''' be serialized.
        ''' </summary>
        Private encodingKeyField As Encoding
        
        ''' <summary>
        ''' When False, XmlSerializer leaves encodingKey out entirely, whatever encodingKeyField
        ''' holds. When reading XML, the serializer sets it True if the element was present.
        ''' </summary>
        Private encodingKeyFieldSpecified As Boolean
        
        ''' <summary>
        ''' The Boolean default of False cannot be told apart from an explicit False. The companion
        ''' flag below is what records whether the value should be sent at all.
        ''' </summary>
        Private hasMenubarField As Boolean
        
        Private hasMenubarFieldSpecified As Boolean
        
        Private hasScrollbarsField As Boolean
        
        Private hasScrollbarsFieldSpecified As Boolean
        
        Private hasToolbarField As Boolean
        
        Private hasToolbarFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer that defaults to 0. For example, with height set to 600 but heightSpecified left
        ''' False, no height element is written; setting the flag True produces a height element
        ''' containing 600.
        ''' </summary>
        Private heightField As Integer
        
        Private heightFieldSpecified As Boolean
        
        Private isResizableField As Boolean
        
        Private isResizableFieldSpecified As Boolean
        
        ''' <summary>
        ''' No Specified companion, so linkType is serialized on every write, even when it was never
        ''' assigned.
        ''' </summary>
        Private linkTypeField As WebLinkType
        
        Private masterLabelField As String
        
        Private openTypeField As WebLinkWindowType
        
        Private pageField As String
        
        Private positionField As WebLinkPosition
        
        Private positionFieldSpecified As Boolean
        
        ''' <summary>
        ''' Has no Specified flag, so a protected element is always written, as false unless it was
        ''' set.
        ''' </summary>
        Private protectedField As Boolean
        
        Private requireRowSelectionField As Boolean
        
        Private requireRowSelectionFieldSpecified As Boolean
        
        ''' <summary>
        ''' Plain string reference. When Nothing, no scontrol element appears, so it needs no
        ''' Specified flag, unlike the value-type members around it.
        ''' </summary>
        Private scontrolField As String
        
        Private showsLocationField As Boolean
        
        Private showsLocationFieldSpecified As Boolean
        
        Private showsStatusField As Boolean
        
        Private showsStatusFieldSpecified As Boolean
        
        Private urlField As String
        
        ''' <summary>
        ''' Works like heightField. Without widthSpecified set True, a width of 0 and a width of 800
        ''' both leave the XML without a width element.
        ''' </summary>
        Private widthField As Integer
        
        Private widthFieldSpecified As Boolean
        
        Public Property availability() As WebLinkAvailability
            Get
                Return Me.availabilityField
            End Get
            Set
                Me.availabilityField = value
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
        
        Public Property displayType() As WebLinkDisplayType
            Get
                Return Me.displayTypeField
            End Get
            Set
                Me.displayTypeField = value
            End Set
        End Property
        
        Public Property encodingKey() As Encoding
            Get
                Return Me.encodingKeyField
            End Get
            Set
                Me.encodingKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag from being written as its own element. XmlSerializer links it
        ''' to encodingKey only through the name pattern encodingKey plus Specified, so renaming
        ''' either member breaks that link.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property encodingKeySpecified() As Boolean
            Get
                Return Me.encodingKeyFieldSpecified
            End Get
            Set
                Me.encodingKeyFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set hasMenubarSpecified to True as well, or the assigned value is dropped when the
        ''' object is serialized.
        ''' </summary>
        Public Property hasMenubar() As Boolean
            Get
                Return Me.hasMenubarField
            End Get
            Set
                Me.hasMenubarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hasMenubarSpecified() As Boolean
            Get
                Return Me.hasMenubarFieldSpecified
            End Get
            Set
                Me.hasMenubarFieldSpecified = value
            End Set
        End Property
        
        Public Property hasScrollbars() As Boolean
            Get
                Return Me.hasScrollbarsField
            End Get
            Set
                Me.hasScrollbarsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hasScrollbarsSpecified() As Boolean
            Get
                Return Me.hasScrollbarsFieldSpecified
            End Get
            Set
                Me.hasScrollbarsFieldSpecified = value
            End Set
        End Property
        
        Public Property hasToolbar() As Boolean
            Get
                Return Me.hasToolbarField
            End Get
            Set
                Me.hasToolbarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hasToolbarSpecified() As Boolean
            Get
                Return Me.hasToolbarFieldSpecified
            End Get
            Set
                Me.hasToolbarFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' No range check: negative or zero heights are stored and, once heightSpecified is True,
        ''' written as given.
        ''' </summary>
        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property heightSpecified() As Boolean
            Get
                Return Me.heightFieldSpecified
            End Get
            Set
                Me.heightFieldSpecified = value
            End Set
        End Property
        
        Public Property isResizable() As Boolean
            Get
                Return Me.isResizableField
            End Get
            Set
                Me.isResizableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isResizableSpecified() As Boolean
            Get
                Return Me.isResizableFieldSpecified
            End Get
            Set
                Me.isResizableFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because no Specified flag exists, code that builds a WebLink should always assign
        ''' linkType deliberately. Otherwise the enum's zero value is sent.
        ''' </summary>
        Public Property linkType() As WebLinkType
            Get
                Return Me.linkTypeField
            End Get
            Set
                Me.linkTypeField = value
            End Set
        End Property
        
        Public Property masterLabel() As String
            Get
                Return Me.masterLabelField
            End Get
            Set
                Me.masterLabelField = value
            End Set
        End Property
        
        Public Property openType() As WebLinkWindowType
            Get
                Return Me.openTypeField
            End Get
            Set
                Me.openTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A string, so a Nothing page simply produces no element. Whether page, url or scontrol
        ''' should be filled depends on the chosen linkType, and this class does not enforce that.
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
        ''' Optional: emitted only when positionSpecified is True.
        ''' </summary>
        Public Property position() As WebLinkPosition
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property positionSpecified() As Boolean
            Get
                Return Me.positionFieldSpecified
            End Get
            Set
                Me.positionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Brackets are needed because Protected is a Visual Basic keyword. The XML element is
        ''' still named protected, since the serializer uses the declared name without the brackets.
        ''' </summary>
        Public Property [protected]() As Boolean
            Get
                Return Me.protectedField
            End Get
            Set
                Me.protectedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only serialized together with requireRowSelectionSpecified = True.
        ''' </summary>
        Public Property requireRowSelection() As Boolean
            Get
                Return Me.requireRowSelectionField
            End Get
            Set
                Me.requireRowSelectionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property requireRowSelectionSpecified() As Boolean
            Get
                Return Me.requireRowSelectionFieldSpecified
            End Get
            Set
                Me.requireRowSelectionFieldSpecified = value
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
        
        Public Property showsLocation() As Boolean
            Get
                Return Me.showsLocationField
            End Get
            Set
                Me.showsLocationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showsLocationSpecified() As Boolean
            Get
                Return Me.showsLocationFieldSpecified
            End Get
            Set
                Me.showsLocationFieldSpecified = value
            End Set
        End Property
        
        Public Property showsStatus() As Boolean
            Get
                Return Me.showsStatusField
            End Get
            Set
                Me.showsStatusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property showsStatusSpecified() As Boolean
            Get
                Return Me.showsStatusFieldSpecified
            End Get
            Set
                Me.showsStatusFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored verbatim. No URL parsing or escaping happens here, so any escaping in the output
        ''' comes only from the serializer's normal XML text encoding.
        ''' </summary>
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        Public Property width() As Integer
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last of the flag pairs in this class. As with the others, the serializer consults it
        ''' before writing width and sets it when width is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property widthSpecified() As Boolean
            Get
                Return Me.widthFieldSpecified
            End Get
            Set
                Me.widthFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A rule definition on top of Metadata. Its formula, display field and message are opaque
    ''' strings, and nothing here parses errorConditionFormula or checks that errorDisplayField
    ''' names a real field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ValidationRule
        Inherits Metadata
        
        ''' <summary>
        ''' Has no Specified companion, so active is always written. A rule built without setting it
        ''' is sent as inactive.
        ''' </summary>
        Private activeField As Boolean
        
        Private descriptionField As String
        
        Private errorConditionFormulaField As String
        
        Private errorDisplayFieldField As String
        
        Private errorMessageField As String
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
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
        
        Public Property errorConditionFormula() As String
            Get
                Return Me.errorConditionFormulaField
            End Get
            Set
                Me.errorConditionFormulaField = value
            End Set
        End Property
        
        Public Property errorDisplayField() As String
            Get
                Return Me.errorDisplayFieldField
            End Get
            Set
                Me.errorDisplayFieldField = value
            End Set
        End Property
        
        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a single label string to Metadata. An instance with label left as Nothing serializes
    ''' only the inherited members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class SharingReason
        Inherits Metadata
        
        Private labelField As String
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Extends Metadata with activation, process, layout and label strings, plus an array of
    ''' per-picklist value assignments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RecordType
        Inherits Metadata
        
        Private activeField As Boolean
        
        Private businessProcessField As String
        
        Private compactLayoutAssignmentField As String
        
        Private descriptionField As String
        
        Private labelField As String
        
        ''' <summary>
        ''' The getter hands out this array itself, not a copy, so changing an element through
        ''' picklistValues changes this RecordType's state.
        ''' </summary>
        Private picklistValuesField() As RecordTypePicklistValue
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property businessProcess() As String
            Get
                Return Me.businessProcessField
            End Get
            Set
                Me.businessProcessField = value
            End Set
        End Property
        
        Public Property compactLayoutAssignment() As String
            Get
                Return Me.compactLayoutAssignmentField
            End Get
            Set
                Me.compactLayoutAssignmentField = value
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
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElementAttribute flattens the array. Each item becomes its own picklistValues element
        ''' directly inside the record type, with no wrapper element. When the field is Nothing,
        ''' none are written, so reading code has to allow for Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("picklistValues")>  _
        Public Property picklistValues() As RecordTypePicklistValue()
            Get
                Return Me.picklistValuesField
            End Get
            Set
                Me.picklistValuesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Links one picklist, named by the picklist string, to the PicklistValue entries allowed for
    ''' it. With three entries in values, three sibling values elements follow the picklist element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RecordTypePicklistValue
        
        Private picklistField As String
        
        Private valuesField() As PicklistValue
        
        Public Property picklist() As String
            Get
                Return Me.picklistField
            End Get
            Set
                Me.picklistField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Repeated values elements with no wrapper. The array is returned by reference, so callers
        ''' that resize it must assign a new array back through the setter.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("values")>  _
        Public Property values() As PicklistValue()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Extends GlobalPicklistValue with business-specific options. When serialized, the inherited
    ''' color, default, description and isActive elements come before the members declared here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class PicklistValue
        Inherits GlobalPicklistValue
        
        Private allowEmailField As Boolean
        
        Private allowEmailFieldSpecified As Boolean
        
        Private closedField As Boolean
        
        Private closedFieldSpecified As Boolean
        
        ''' <summary>
        ''' String array written as one controllingFieldValues element per entry, in array order.
        ''' Duplicate entries are kept and written twice.
        ''' </summary>
        Private controllingFieldValuesField() As String
        
        Private convertedField As Boolean
        
        Private convertedFieldSpecified As Boolean
        
        Private cssExposedField As Boolean
        
        Private cssExposedFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum that is emitted only when forecastCategorySpecified is True. Without the flag, even
        ''' an explicitly assigned category is left out.
        ''' </summary>
        Private forecastCategoryField As ForecastCategories
        
        Private forecastCategoryFieldSpecified As Boolean
        
        Private highPriorityField As Boolean
        
        Private highPriorityFieldSpecified As Boolean
        
        ''' <summary>
        ''' No range check. For example, probability set to 75 with probabilitySpecified True writes
        ''' a probability element of 75, and values such as -5 or 150 pass through unchanged in the
        ''' same way.
        ''' </summary>
        Private probabilityField As Integer
        
        Private probabilityFieldSpecified As Boolean
        
        ''' <summary>
        ''' A string, so it needs no Specified flag. Nothing means no reverseRole element.
        ''' </summary>
        Private reverseRoleField As String
        
        Private reviewedField As Boolean
        
        Private reviewedFieldSpecified As Boolean
        
        Private wonField As Boolean
        
        Private wonFieldSpecified As Boolean
        
        Public Property allowEmail() As Boolean
            Get
                Return Me.allowEmailField
            End Get
            Set
                Me.allowEmailField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property allowEmailSpecified() As Boolean
            Get
                Return Me.allowEmailFieldSpecified
            End Get
            Set
                Me.allowEmailFieldSpecified = value
            End Set
        End Property
        
        Public Property closed() As Boolean
            Get
                Return Me.closedField
            End Get
            Set
                Me.closedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property closedSpecified() As Boolean
            Get
                Return Me.closedFieldSpecified
            End Get
            Set
                Me.closedFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("controllingFieldValues")>  _
        Public Property controllingFieldValues() As String()
            Get
                Return Me.controllingFieldValuesField
            End Get
            Set
                Me.controllingFieldValuesField = value
            End Set
        End Property
        
        Public Property converted() As Boolean
            Get
                Return Me.convertedField
            End Get
            Set
                Me.convertedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property convertedSpecified() As Boolean
            Get
                Return Me.convertedFieldSpecified
            End Get
            Set
                Me.convertedFieldSpecified = value
            End Set
        End Property
        
        Public Property cssExposed() As Boolean
            Get
                Return Me.cssExposedField
            End Get
            Set
                Me.cssExposedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cssExposedSpecified() As Boolean
            Get
                Return Me.cssExposedFieldSpecified
            End Get
            Set
                Me.cssExposedFieldSpecified = value
            End Set
        End Property
        
        Public Property forecastCategory() As ForecastCategories
            Get
                Return Me.forecastCategoryField
            End Get
            Set
                Me.forecastCategoryField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property forecastCategorySpecified() As Boolean
            Get
                Return Me.forecastCategoryFieldSpecified
            End Get
            Set
                Me.forecastCategoryFieldSpecified = value
            End Set
        End Property
        
        Public Property highPriority() As Boolean
            Get
                Return Me.highPriorityField
            End Get
            Set
                Me.highPriorityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property highPrioritySpecified() As Boolean
            Get
                Return Me.highPriorityFieldSpecified
            End Get
            Set
                Me.highPriorityFieldSpecified = value
            End Set
        End Property
        
        Public Property probability() As Integer
            Get
                Return Me.probabilityField
            End Get
            Set
                Me.probabilityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property probabilitySpecified() As Boolean
            Get
                Return Me.probabilityFieldSpecified
            End Get
            Set
                Me.probabilityFieldSpecified = value
            End Set
        End Property
        
        Public Property reverseRole() As String
            Get
                Return Me.reverseRoleField
            End Get
            Set
                Me.reverseRoleField = value
            End Set
        End Property
        
        Public Property reviewed() As Boolean
            Get
                Return Me.reviewedField
            End Get
            Set
                Me.reviewedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reviewedSpecified() As Boolean
            Get
                Return Me.reviewedFieldSpecified
            End Get
            Set
                Me.reviewedFieldSpecified = value
            End Set
        End Property
        
        Public Property won() As Boolean
            Get
                Return Me.wonField
            End Get
            Set
                Me.wonField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wonSpecified() As Boolean
            Get
                Return Me.wonFieldSpecified
            End Get
            Set
                Me.wonFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XmlIncludeAttribute tells XmlSerializer about the derived PicklistValue. An array or member
    ''' typed as GlobalPicklistValue can then hold PicklistValue instances, written with an xsi:type
    ''' attribute, and reading honours that attribute to build the derived type. Without it,
    ''' serializing such an instance fails.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PicklistValue))>  _
    Public Class GlobalPicklistValue
        Inherits Metadata
        
        Private colorField As String
        
        ''' <summary>
        ''' Has no Specified flag, so a default element is always written, false unless it was set.
        ''' </summary>
        Private defaultField As Boolean
        
        Private descriptionField As String
        
        Private isActiveField As Boolean
        
        Private isActiveFieldSpecified As Boolean
        
        Public Property color() As String
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Bracketed because Default is a Visual Basic keyword. The serialized element name is
        ''' default.
        ''' </summary>
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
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
        
        ''' <summary>
        ''' Optional, unlike default: it reaches the XML only when isActiveSpecified is True.
        ''' </summary>
        Public Property isActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isActiveSpecified() As Boolean
            Get
                Return Me.isActiveFieldSpecified
            End Get
            Set
                Me.isActiveFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A list view definition on top of Metadata. filterScope is an enum with no flag and is
    ''' therefore always written. language is optional through languageSpecified. columns and
    ''' filters are flat repeated elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ListView
        Inherits Metadata
        
        ''' <summary>
        ''' Kept as raw text and not parsed here. Any references it contains to entries in filters
        ''' are not checked against that array.
        ''' </summary>
        Private booleanFilterField As String
        
        Private columnsField() As String
        
        Private divisionField As String
        
        Private filterScopeField As FilterScope
        
        Private filtersField() As ListViewFilter
        
        Private labelField As String
        
        Private languageField As Language
        
        Private languageFieldSpecified As Boolean
        
        Private queueField As String
        
        Private sharedToField As SharedTo
        
        Public Property booleanFilter() As String
            Get
                Return Me.booleanFilterField
            End Get
            Set
                Me.booleanFilterField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each column name becomes its own columns element in array order, so the order of the
        ''' array is the order of the columns in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("columns")>  _
        Public Property columns() As String()
            Get
                Return Me.columnsField
            End Get
            Set
                Me.columnsField = value
            End Set
        End Property
        
        Public Property division() As String
            Get
                Return Me.divisionField
            End Get
            Set
                Me.divisionField = value
            End Set
        End Property
        
        Public Property filterScope() As FilterScope
            Get
                Return Me.filterScopeField
            End Get
            Set
                Me.filterScopeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each ListViewFilter is written as a filters element containing field, operation and
        ''' value. An empty or Nothing array writes no filters.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("filters")>  _
        Public Property filters() As ListViewFilter()
            Get
                Return Me.filtersField
            End Get
            Set
                Me.filtersField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property language() As Language
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property languageSpecified() As Boolean
            Get
                Return Me.languageFieldSpecified
            End Get
            Set
                Me.languageFieldSpecified = value
            End Set
        End Property
        
        Public Property queue() As String
            Get
                Return Me.queueField
            End Get
            Set
                Me.queueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Object reference. When Nothing, no sharedTo element is written; otherwise the whole
        ''' SharedTo object is serialized inside it.
        ''' </summary>
        Public Property sharedTo() As SharedTo
            Get
                Return Me.sharedToField
            End Get
            Set
                Me.sharedToField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One filter condition, made of a field name, an operation enum and a value string. operation
    ''' has no Specified flag, so it is always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class ListViewFilter
        
        Private fieldField As String
        
        Private operationField As FilterOperation
        
        Private valueField As String
        
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property operation() As FilterOperation
            Get
                Return Me.operationField
            End Get
            Set
                Me.operationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is itself named value. Inside its Set block, the identifier value binds to
        ''' the setter's implicit parameter, not to the property, so the assignment stores the
        ''' incoming string.
        ''' </summary>
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An index over one or more fields, extending Metadata. The fields array keeps its order, and
    ''' each entry is written as a separate fields element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class Index
        Inherits Metadata
        
        Private fieldsField() As IndexField
        
        Private labelField As String
        
        <System.Xml.Serialization.XmlElementAttribute("fields")>  _
        Public Property fields() As IndexField()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' sortDirection is a free string rather than an enum, so any text, including misspelled
    ''' directions, is accepted and written unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class IndexField
        
        Private nameField As String
        
        Private sortDirectionField As String
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property sortDirection() As String
            Get
                Return Me.sortDirectionField
            End Get
            Set
                Me.sortDirectionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds two independent arrays of FieldSetItem. Each array is written as its own run of
    ''' repeated elements, availableFields first and then displayedFields, following declaration
    ''' order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FieldSet
        Inherits Metadata
        
        Private availableFieldsField() As FieldSetItem
        
        Private descriptionField As String
        
        ''' <summary>
        ''' XmlSerializer does not track object identity. If the same FieldSetItem instance sits in
        ''' both arrays, it is written once under each element name, and reading produces two
        ''' separate objects.
        ''' </summary>
        Private displayedFieldsField() As FieldSetItem
        
        Private labelField As String
        
        <System.Xml.Serialization.XmlElementAttribute("availableFields")>  _
        Public Property availableFields() As FieldSetItem()
            Get
                Return Me.availableFieldsField
            End Get
            Set
                Me.availableFieldsField = value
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
        
        <System.Xml.Serialization.XmlElementAttribute("displayedFields")>  _
        Public Property displayedFields() As FieldSetItem()
            Get
                Return Me.displayedFieldsField
            End Get
            Set
                Me.displayedFieldsField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One field reference with two optional flags. Each flag is written only when its Specified
    ''' companion is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FieldSetItem
        
        Private fieldField As String
        
        Private isFieldManagedField As Boolean
        
        ''' <summary>
        ''' Left False unless the caller sets it or the serializer finds an isFieldManaged element
        ''' while reading.
        ''' </summary>
        Private isFieldManagedFieldSpecified As Boolean
        
        Private isRequiredField As Boolean
        
        Private isRequiredFieldSpecified As Boolean
        
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property isFieldManaged() As Boolean
            Get
                Return Me.isFieldManagedField
            End Get
            Set
                Me.isFieldManagedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isFieldManagedSpecified() As Boolean
            Get
                Return Me.isFieldManagedFieldSpecified
            End Get
            Set
                Me.isFieldManagedFieldSpecified = value
            End Set
        End Property
        
        Public Property isRequired() As Boolean
            Get
                Return Me.isRequiredField
            End Get
            Set
                Me.isRequiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for isRequired to be written. A required item with this flag left False is
        ''' serialized with no isRequired element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isRequiredSpecified() As Boolean
            Get
                Return Me.isRequiredFieldSpecified
            End Get
            Set
                Me.isRequiredFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
