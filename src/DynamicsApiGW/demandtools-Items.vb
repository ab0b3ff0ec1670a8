''' <summary>
''' Turns a DataTable of Parent, Field and Relationship rows into SelectObjects groups, flushing a
''' group each time the sorted Parent value changes. Each group holds the lowercased parent,
''' reference and field names. BasicCondition and FilterObjects only hold a condition and its parent
''' and reference.
''' </summary>
Public Class SelectObjectContainer
    ''' <summary>
    ''' Only ever appended to, so calling PopulateFromDataTable twice keeps the groups from both
    ''' tables.
    ''' </summary>
    Public SelectObjectsList As New List(Of SelectObjects)
    Public Sub PopulateFromDataTable(ByRef dTab As DataTable)
        Dim currParent = "zzzzzzzzzzzzzzzzzzzzzzzz"
        Dim currField = String.Empty
        Dim currParent2 = String.Empty
        Dim currRefObj = String.Empty
        Dim joinOn As String = String.Empty
        Dim currFields As New List(Of String)
        Dim SelectObjects As SelectObjects

        ' Rows with an empty Field are skipped, and sorting by Parent then Field keeps each
        ' parent's rows adjacent, which the flush-on-change grouping relies on. Parent, Field and
        ' Relationship must hold values, because a DBNull cannot convert to String.
        For Each srcRow As DataRow In dTab.Select("field <> ''", "Parent,Field")
            currParent2 = srcRow.Item("Parent")
            currField = srcRow.Item("Field")
            joinOn = srcRow.Item("Relationship")
            ' Picks the first piped relationship whose name prefixes the field, ignoring case:
            ' Relationship "ab|cd" with Field "CDname" gives "cd". If nothing matches, the whole
            ' piped text stays.
            If joinOn.Contains("|") Then
                Dim aRels = joinOn.Split("|"c)
                For Each aRel In aRels
                    If currField.ToLower.StartsWith(aRel.ToLower) Then
                        joinOn = aRel
                        Exit For
                    End If
                Next
            End If

            If Not currParent2.Equals(currParent) Then
                If currFields.Count > 0 Then
                    SelectObjects = New SelectObjects
                    SelectObjects.ParentObject = currParent.ToLower
                    SelectObjects.ReferenceObject = currRefObj.ToLower
                    ' Copies the list because currFields is cleared and refilled for the next
                    ' group.
                    SelectObjects.Fields = New List(Of String)(currFields)
                    SelectObjectsList.Add(SelectObjects)
                    currFields.Clear()
                End If

            End If
            currFields.Add(currField.ToLower)
            currParent = currParent2
            ' Overwritten on every row, so a group's ReferenceObject comes from the relationship
            ' of its last row.
            currRefObj = joinOn
        Next

        ' Emits the final group, which no later Parent change would flush.
        If currFields.Count > 0 Then
            SelectObjects = New SelectObjects
            SelectObjects.ParentObject = currParent.ToLower
            SelectObjects.ReferenceObject = currRefObj.ToLower
            SelectObjects.Fields = New List(Of String)(currFields)
            SelectObjectsList.Add(SelectObjects)
        End If
    End Sub

End Class

Public Class SelectObjects
    Public ParentObject As String = ""
    Public ReferenceObject As String = ""
    Public Fields As List(Of String)

End Class

Public Class BasicCondition
    Public condAttibute As String = ""
    Public condOperator As String = ""
    Public condValue As String = ""
End Class

Public Class FilterObjects
    Public ParentObject As String = ""
    Public ReferenceObject As String = ""
    Public FilterConds As List(Of BasicCondition)
End Class
