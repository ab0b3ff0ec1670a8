''' <summary>
''' Groups the condition rows of a filter table (Relationship, Parent, Field, Operator, Value) into
''' one entry per parent object and relationship, each with its conditions.
''' </summary>
Public Class FilterObjectContainer
    Public FilterObjectsList As New List(Of FilterObjects)

    ''' <summary>
    ''' Appends to FilterObjectsList without clearing it. Rows with an empty Field are skipped; a
    ''' piped relationship resolves as in SelectObjectContainer, to the first candidate that
    ''' prefixes the field.
    ''' </summary>
    Public Sub PopulateFromDataTable(ByRef dTab As DataTable)
        Dim current As FilterObjects = Nothing
        For Each srcRow As DataRow In dTab.Select("field <> ''", "Parent,Relationship")
            Dim parent As String = srcRow.Item("Parent").ToString.ToLower
            Dim field As String = srcRow.Item("Field").ToString.ToLower
            Dim joinOn As String = srcRow.Item("Relationship").ToString
            If joinOn.Contains("|") Then
                joinOn = If(joinOn.Split("|"c).FirstOrDefault(Function(aRel) field.StartsWith(aRel.ToLower)), joinOn)
            End If
            If IsNothing(current) OrElse current.ParentObject <> parent OrElse current.ReferenceObject <> joinOn.ToLower Then
                current = New FilterObjects With {.ParentObject = parent, .ReferenceObject = joinOn.ToLower, .FilterConds = New List(Of BasicCondition)}
                FilterObjectsList.Add(current)
            End If
            current.FilterConds.Add(New BasicCondition With {.condAttibute = field, .condOperator = srcRow.Item("Operator").ToString, .condValue = srcRow.Item("Value").ToString})
        Next
    End Sub
End Class
