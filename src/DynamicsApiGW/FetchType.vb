''' <summary>
''' Root of a FetchXML query (the "fetch" element), serialized by DataAccess.FetchXml. The Add*
''' helpers build one root entity with its attributes, an "and" filter and linked entities.
''' </summary>
<System.Xml.Serialization.XmlRootAttribute("fetch", [Namespace]:="", IsNullable:=False)> _
Public Class FetchType
    ''' <summary>
    ''' Starts as Nothing and is created by rootEntity on first use, so every Add* helper builds
    ''' onto the same root entity.
    ''' </summary>
    Public Property entity As FetchEntityType

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mapping As FetchTypeMapping
    ''' <summary>
    ''' XmlSerializer writes mapping only when mappingSpecified is True, so AddLogicalMappingTrue
    ''' sets both.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property mappingSpecified As Boolean

    ''' <summary>
    ''' With DefaultValue(False), a False value is left out of the XML, so the attribute appears
    ''' only after AddGetRecordCountTrue.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(), System.ComponentModel.DefaultValueAttribute(False)> _
    Public Property returntotalrecordcount As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property aggregate As Boolean
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property aggregateSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property distinct As Boolean
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property distinctSpecified As Boolean

    ''' <summary>
    ''' The page number is held as text and written as the XML attribute "page"; nothing here checks
    ''' that it holds digits.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property page As String

    <System.Xml.Serialization.XmlAttributeAttribute("paging-cookie")> _
    Public Property pagingcookie As String

    ''' <summary>
    ''' Creates the root entity on first access; every Add* helper goes through it rather than
    ''' through entity, so a call order is never needed.
    ''' </summary>
    Private ReadOnly Property rootEntity() As FetchEntityType
        Get
            If IsNothing(entity) Then entity = New FetchEntityType
            Return entity
        End Get
    End Property

    Public Sub AddLogicalMappingTrue()
        mapping = FetchTypeMapping.logical
        mappingSpecified = True
    End Sub
    Public Sub AddGetRecordCountTrue()
        returntotalrecordcount = True
    End Sub
    Public Sub AddAggregateTrue()
        aggregate = True
        aggregateSpecified = True
    End Sub
    ''' <summary>
    ''' Setting distinctSpecified makes the serializer write distinct="false" explicitly instead of
    ''' leaving the attribute out.
    ''' </summary>
    Public Sub AddDistinctFalse()
        distinct = False
        distinctSpecified = True
    End Sub

    ''' <summary>
    ''' Calling this again renames the same root and appends more attributes; duplicate field names
    ''' are not checked. With fields Nothing, only the name is set.
    ''' </summary>
    Public Sub AddEntity(ByVal entityName As String, Optional ByVal fields() As String = Nothing)
        rootEntity.name = entityName
        If Not IsNothing(fields) Then
            For Each fieldName As String In fields
                rootEntity.Items.Add(New FetchAttributeType With {.name = fieldName})
            Next
        End If
    End Sub
    ''' <summary>
    ''' The all-attributes element is appended next to any attribute items already added, not in
    ''' place of them.
    ''' </summary>
    Public Sub AddEntityAllFields(ByVal entityName As String)
        rootEntity.name = entityName
        rootEntity.Items.Add(New FetchAllAttributesType)
    End Sub
    ''' <summary>
    ''' Only the attribute is marked as a count; the fetch-level aggregate flag is set separately by
    ''' AddAggregateTrue.
    ''' </summary>
    Public Sub AddAttributeCount(ByVal attributeName As String, ByVal aliasName As String)
        rootEntity.Items.Add(New FetchAttributeType With {.name = attributeName, .alias = aliasName, .aggregate = AggregateType.count, .aggregateSpecified = True})
    End Sub
    ''' <summary>
    ''' AddEntity is called without fields, so the counted attribute is the root's only selected
    ''' field unless others are added.
    ''' </summary>
    Public Sub AddCountEntityAndAggregate(ByVal entityName As String, ByVal attributeName As String, ByVal aliasName As String)
        AddEntity(entityName)
        AddAttributeCount(attributeName, aliasName)
    End Sub

    ''' <summary>
    ''' The values are copied into a new list, so later changes to the array do not reach the
    ''' condition; the condition shares the root's single "and" filter with
    ''' AddEntityFilterAndCondition.
    ''' </summary>
    Public Sub AddInOperator(ByVal attributeName As String, ByVal values() As String)
        rootEntity.AndFilter.Items.Add(New FetchConditionType With {.attribute = attributeName, .operator = [operator].in, .Items = New List(Of String)(values)})
    End Sub
    Public Sub AddEntityFilterAndCondition(ByVal conditions() As BasicCondition)
        rootEntity.AddConditions(conditions)
    End Sub

    ''' <summary>
    ''' Joins the entity that the lookup field (relationship) of the root points to; the link is
    ''' aliased by the relationship, so a field "relationship.attr" is read back under its own name.
    ''' </summary>
    Public Sub AddLinkedEntity(ByVal relationship As String, ByVal linkedEntityName As String, ByVal fields() As String, ByVal linkType As String)
        ' For example, relationship "primarycontactid" and entity "contact" join contact.contactid
        ' to the root's primarycontactid, aliased "primarycontactid". Repeated calls with the same
        ' arguments reuse that link and append fields to it.
        Dim link As FetchLinkEntityType = LinkedEntity(linkedEntityName, linkedEntityName & "id", relationship, linkType, relationship)
        For Each fieldName As String In fields
            link.Items.Add(New FetchAttributeType With {.name = FetchLinkEntityType.AttributeOf(fieldName)})
        Next
    End Sub
    ''' <summary>
    ''' Conditions on a linked entity go into an inner join of their own, so they limit the root
    ''' records, whatever outer join the selected fields of that entity use.
    ''' </summary>
    Public Sub AddLinkedEntityFilterAndCondition(ByVal relationship As String, ByVal linkedEntityName As String, ByVal conditions() As BasicCondition)
        ' The alias Nothing keeps this link apart from the field link of AddLinkedEntity, whose
        ' alias is the relationship; repeated calls for one relationship reuse the link, so all
        ' its conditions share one "and" filter.
        LinkedEntity(linkedEntityName, linkedEntityName & "id", relationship, "inner", Nothing).AddConditions(conditions)
    End Sub
    ''' <summary>
    ''' Joins the child entity on its parent id field and groups on that field, so an aggregate on
    ''' the root counts the children of each parent in parentIds.
    ''' </summary>
    Public Sub AddLinkedEntityGrouping(ByVal subObjectName As String, ByVal parentIdField As String, ByVal primaryFieldName As String, ByVal parentIds() As String, ByVal linkType As String)
        ' Joins the child's parentIdField to the root's primaryFieldName, aliased by the child
        ' entity name.
        Dim link As FetchLinkEntityType = LinkedEntity(subObjectName, parentIdField, primaryFieldName, linkType, subObjectName)
        ' The alias is the field name itself, so the grouped value is returned under that name.
        link.Items.Add(New FetchAttributeType With {.name = parentIdField, .alias = parentIdField, .groupby = FetchBoolType.true, .groupbySpecified = True})
        ' The in-list sits in the link's own filter, so only children of the listed parents are
        ' joined.
        link.AndFilter.Items.Add(New FetchConditionType With {.attribute = parentIdField, .operator = [operator].in, .Items = New List(Of String)(parentIds)})
    End Sub

    ''' <summary>
    ''' Both values are stored as given, with no check; they are written as the paging-cookie and
    ''' page attributes.
    ''' </summary>
    Public Sub addUpdatePagingCookieInformation(ByVal pagingCookie As String, ByVal pageNumber As String)
        Me.pagingcookie = pagingCookie
        Me.page = pageNumber
    End Sub

    ' Finds the root's link to linkedEntityName on toField with this type and alias, or adds it.
    Private Function LinkedEntity(ByVal linkedEntityName As String, ByVal fromField As String, ByVal toField As String, ByVal linkType As String, ByVal aliasName As String) As FetchLinkEntityType
        ' An empty link type becomes Nothing, so "" and Nothing find the same link, and the
        ' serializer leaves a Nothing attribute out.
        If String.IsNullOrEmpty(linkType) Then linkType = Nothing
        ' Only links directly under the root are searched; a link matches when all four values
        ' agree.
        For Each link As FetchLinkEntityType In rootEntity.Items.OfType(Of FetchLinkEntityType)()
            If link.name = linkedEntityName AndAlso link.to = toField AndAlso link.linktype = linkType AndAlso link.alias = aliasName Then Return link
        Next
        Dim newLink As New FetchLinkEntityType With {.name = linkedEntityName, .from = fromField, .to = toField, .linktype = linkType, .alias = aliasName}
        rootEntity.Items.Add(newLink)
        Return newLink
    End Function
End Class

''' <summary>
''' XmlSerializer writes Items in list order and picks each element name from the item's runtime
''' type, so attributes, filters and links appear in the order they were added.
''' </summary>
Public Class FetchEntityType
    <System.Xml.Serialization.XmlElementAttribute("attribute", GetType(FetchAttributeType)), _
     System.Xml.Serialization.XmlElementAttribute("all-attributes", GetType(FetchAllAttributesType)), _
     System.Xml.Serialization.XmlElementAttribute("filter", GetType(FetchFilterType)), _
     System.Xml.Serialization.XmlElementAttribute("link-entity", GetType(FetchLinkEntityType))> _
    Public Property Items As New List(Of Object)

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property name As String

    ' The entity's "and" filter, added on first use.
    Friend Function AndFilter() As FetchFilterType
        ' Only a filter whose type is "and" is reused; if there is none, a new one is appended,
        ' and later calls find that one.
        Dim found As FetchFilterType = Items.OfType(Of FetchFilterType)().FirstOrDefault(Function(f) f.type = filterType.and)
        If IsNothing(found) Then
            found = New FetchFilterType
            Items.Add(found)
        End If
        Return found
    End Function
    Friend Sub AddConditions(ByVal conditions() As BasicCondition)
        ' AndFilter is looked up again on each pass, but it returns the same filter every time, so
        ' all conditions land in one "and" group.
        For Each cond As BasicCondition In conditions
            AndFilter.Items.Add(FetchConditionType.FromBasic(cond))
        Next
    End Sub
End Class

''' <summary>
''' Inherits Items, name and AndFilter, so a link holds attributes, filters and nested links like
''' the root.
''' </summary>
Public Class FetchLinkEntityType
    Inherits FetchEntityType

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property from As String
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [to] As String
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [alias] As String
    <System.Xml.Serialization.XmlAttributeAttribute("link-type")> _
    Public Property linktype As String

    ''' <summary>
    ''' The linked entity's own attribute name: "primarycontactid.fullname" gives "fullname".
    ''' </summary>
    Public Shared Function AttributeOf(ByVal fieldName As String) As String
        ' LastIndexOf gives -1 when there is no dot, so the whole name is kept; for "a.b.c" only
        ' the part after the last dot, "c", is returned.
        Return fieldName.Substring(fieldName.LastIndexOf("."c) + 1)
    End Function
End Class

Public Class FetchAttributeType
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property name As String
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [alias] As String
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property aggregate As AggregateType
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property aggregateSpecified As Boolean
    ''' <summary>
    ''' Like aggregate, groupby is written only when its Specified flag is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property groupby As FetchBoolType
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property groupbySpecified As Boolean
End Class

''' <summary>
''' Has no members, so it serializes as an empty all-attributes element.
''' </summary>
Public Class FetchAllAttributesType
End Class

Public Class FetchFilterType
    <System.Xml.Serialization.XmlElementAttribute("condition")> _
    Public Property Items As New List(Of FetchConditionType)

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property type As filterType = filterType.and
End Class

Public Class FetchConditionType
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property attribute As String
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [operator] As [operator]
    ''' <summary>
    ''' A single comparison value goes in this attribute; multi-value operators such as "in" use the
    ''' value child elements in Items.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property value As String
    <System.Xml.Serialization.XmlElementAttribute("value")> _
    Public Property Items As New List(Of String)

    ''' <summary>
    ''' The operator is given as its FetchXML text ("eq", "not-null", "begins-with" ...); an empty
    ''' value is left out, as the null operators take none. Text that names no operator throws.
    ''' </summary>
    Public Shared Function FromBasic(ByVal cond As BasicCondition) As FetchConditionType
        ' Any prefix is stripped from the attribute name, so "parent.field" becomes a condition on
        ' field of the entity that owns the filter.
        Dim result As New FetchConditionType With {.attribute = FetchLinkEntityType.AttributeOf(cond.condAttibute)}
        If Not String.IsNullOrEmpty(cond.condValue) Then result.value = cond.condValue
        ' The public static fields of an enum are its members. Each member's XmlEnum name, or its
        ' own name if it has none, is compared with the text ignoring case, so "not-null" and "IN"
        ' both resolve.
        For Each member As Reflection.FieldInfo In GetType([operator]).GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
            Dim xmlName As System.Xml.Serialization.XmlEnumAttribute = member.GetCustomAttributes(GetType(System.Xml.Serialization.XmlEnumAttribute), False).FirstOrDefault
            If String.Equals(If(IsNothing(xmlName), member.Name, xmlName.Name), cond.condOperator, StringComparison.OrdinalIgnoreCase) Then
                ' The first matching member wins, and the search stops there.
                result.operator = member.GetValue(Nothing)
                Return result
            End If
        Next
        Throw New ArgumentException("Unknown FetchXML operator: " & cond.condOperator)
    End Function
End Class
