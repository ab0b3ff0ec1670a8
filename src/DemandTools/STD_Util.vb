''' <summary>
''' Builds choice lists for field values from field metadata held in DataTables and in the global
''' DTGlobalMetaData sets. Results come in two forms: Janus GridEX value-list items added to a
''' collection the caller passes in, or ID_Val arrays whose ToString shows the display text. A
''' field's metadata row is found by its "field" column, or, for dotted paths, by findMetaDataRow,
''' which follows relationships recursively. The row's "type" then picks the source: boolean gives
''' True/False, a user or recordtype reference reads user, queue or record-type metadata, and any
''' other type splits "displayvalue" on "|". User lists are sorted by last name, mark inactive
''' users, and add queues when the field name ends in "ownerid".
''' </summary>
Module STD_Util

    ''' <summary>
    ''' Adds the extra strings first, in the order given, then each non-blank metadata field name
    ''' sorted by field, with Text and Value equal.
    ''' </summary>
    Public Sub fillValueLists(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection, ByRef metaTable As DataTable, ByVal ExtraStr() As String)

        Dim StdStr As Janus.Windows.GridEX.GridEXValueListItem
        Dim row As DataRow

        For Each str As String In ExtraStr

            StdStr = New Janus.Windows.GridEX.GridEXValueListItem
            StdStr.Text = str
            StdStr.Value = str
            vList.Add(StdStr)

        Next

        ' The filter drops blank field names, and the second argument sorts by field in ascending
        ' order.
        For Each row In metaTable.Select("field <> ''", "field")

            StdStr = New Janus.Windows.GridEX.GridEXValueListItem
            StdStr.Text = CStr(row("field"))
            StdStr.Value = row("field")
            vList.Add(StdStr)

        Next

    End Sub

    ''' <summary>
    ''' Does the same as the first overload but without the leading extra entries.
    ''' </summary>
    Public Sub fillValueLists(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection, ByRef metaTable As DataTable)

        Dim StdStr As Janus.Windows.GridEX.GridEXValueListItem
        Dim row As DataRow

        For Each row In metaTable.Select("field <> ''", "field")

            StdStr = New Janus.Windows.GridEX.GridEXValueListItem
            StdStr.Text = CStr(row("field"))
            StdStr.Value = row("field")
            vList.Add(StdStr)

        Next

    End Sub

    ''' <summary>
    ''' Each string becomes one item whose shown text equals its stored value; duplicates are added
    ''' as they are.
    ''' </summary>
    Public Sub fillValueLists(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection, ByVal strArr() As String)

        Dim StdStr As Janus.Windows.GridEX.GridEXValueListItem

        For Each str As String In strArr

            StdStr = New Janus.Windows.GridEX.GridEXValueListItem
            StdStr.Text = str
            StdStr.Value = str
            vList.Add(StdStr)

        Next

    End Sub

    ''' <summary>
    ''' Resolves a field named directly in metaTable; "owner", in any letter case, goes straight to
    ''' the user and queue list for OwnerId.
    ''' </summary>
    Public Function fillPickValues(ByRef metaTable As DataTable, ByVal fName As String) As ID_Val()

        Dim row As DataRow
        Dim item() As ID_Val = Nothing
        Dim counter As Integer = 0

        If fName.ToLower.Equals("owner") Then

            Return GetLongUserNames(metaTable.TableName, "OwnerId")

        End If

        Try

            ' When no row matches, indexing (0) on the empty result throws, and the Catch below
            ' turns that into Nothing.
            row = metaTable.Select("field = '" & fName & "'")(0)

            Select Case util.DbVarAsString(row("type")).ToLower

                Case "boolean"

                    ' ReDim item(1) makes two slots, at indices 0 and 1.
                    ReDim item(1)
                    item(0) = New ID_Val
                    item(1) = New ID_Val
                    item(0).Value = "True"
                    item(0).ID = "True"
                    item(1).Value = "False"
                    item(1).ID = "False"

                    Return item

                Case "reference"

                    ' Only user and recordtype references build a list; any other target leaves
                    ' both Selects and reaches the final Return with item still Nothing.
                    Select Case util.DbVarAsString(row("reference")).ToLower

                        Case "user"

                            Return GetLongUserNames(metaTable.TableName, fName)

                        Case "recordtype"

                            Return GetRecordTypes(metaTable.TableName)

                        Case Else


                    End Select


                Case Else

                    ' Example: displayvalue "A|B|C" gives three items, with ID and Value "A", "B"
                    ' and "C"; an empty string splits into one empty entry.
                    For Each str As String In util.DbVarAsString(row("displayvalue")).Split("|"c)

                        ' ReDim Preserve grows the array by one slot per entry and keeps the
                        ' earlier items.
                        ReDim Preserve item(counter)
                        item(counter) = New ID_Val
                        item(counter).Value = str
                        item(counter).ID = str
                        counter += 1

                    Next

                    Return item

            End Select

        Catch ex As Exception

            Return Nothing

        End Try

        Return item

    End Function

    ''' <summary>
    ''' Works from a table name and accepts dotted paths; for the pseudo-field "record", matchType
    ''' "" or "owned by" or "not owned by" returns owners, "most xx objects" returns child
    ''' relationships, and any other matchType goes on to the metadata lookup.
    ''' </summary>
    Public Function fillPickValues(ByRef baseTable As String, ByVal fName As String, Optional ByVal matchType As String = "") As ID_Val()

        Dim row As DataRow
        Dim item() As ID_Val = Nothing
        Dim counter As Integer = 0

        If fName.ToLower.Equals("record") Then

            Select Case matchType.ToLower

                Case "", "owned by", "not owned by"

                    Return GetLongUserNames(baseTable, "OwnerId")

                Case "most xx objects"

                    Return GetSubObjectList(baseTable)

                Case Else

            End Select

        End If

        ' Example: "Owner.Name" becomes ("Owner","Name"); this call sits outside the Try, and if
        ' it returns Nothing, reading row("type") below throws and yields Nothing.
        row = findMetaDataRow(baseTable, fName.Split("."c))

        Try

            Select Case util.DbVarAsString(row("type")).ToLower

                Case "boolean"

                    ReDim item(1)
                    item(0) = New ID_Val
                    item(1) = New ID_Val
                    item(0).Value = "True"
                    item(0).ID = "True"
                    item(1).Value = "False"
                    item(1).ID = "False"

                    Return item

                Case "reference"

                    Select Case util.DbVarAsString(row("reference")).ToLower

                        Case "user"

                            ' Uses the found row's own table, which for a dotted path is the
                            ' related table rather than baseTable.
                            Return GetLongUserNames(row.Table.TableName, fName)

                        Case "recordtype"

                            Return GetRecordTypes(row.Table.TableName)

                        Case Else


                    End Select


                Case Else

                    For Each str As String In util.DbVarAsString(row("displayvalue")).Split("|"c)

                        ReDim Preserve item(counter)
                        item(counter) = New ID_Val
                        item(counter).Value = str
                        item(counter).ID = str
                        counter += 1

                    Next

                    Return item

            End Select

        Catch ex As Exception

            Return Nothing

        End Try

        Return item

    End Function

    ''' <summary>
    ''' One-element path: looks up the field in the base table's metadata. Longer path: the first
    ''' element is a relationship in the base table, whose "reference2" lists candidate tables
    ''' separated by pipes; the rest of the path is tried against each candidate in order and the
    ''' first hit wins. Example: ("Owner","Name") with reference2 "|User|Group|" tries User with
    ''' ("Name"), then Group.
    ''' </summary>
    Public Function findMetaDataRow(ByVal BaseTable As String, ByVal fieldStr() As String) As DataRow

        Dim row As DataRow = Nothing

        If fieldStr.Length = 1 Then

            Try

                Return DTGlobalMetaData.MetaDataTable(BaseTable).Select("Field = '" & fieldStr(0) & "'")(0)

            Catch ex As Exception

                Return Nothing

            End Try

        Else

            ' UBound is n-1, so tempArr holds n-1 elements, enough for the path minus its first
            ' part.
            Dim tempArr(UBound(fieldStr) - 1) As String
            Dim ret As String
            ret = fieldStr(0)
            Array.Copy(fieldStr, 1, tempArr, 0, tempArr.Length)

            ' Outer pipes are trimmed so Split gives no empty table names; with no Try here, a
            ' missing relationship throws to the caller.
            For Each Table As String In CStr(DTGlobalMetaData.MetaDataTable(BaseTable).Select("relationship = '" & ret & "'")(0).Item("reference2")).Trim("|"c).Split("|"c)

                row = findMetaDataRow(Table, tempArr)
                If Not IsNothing(row) Then
                    Exit For
                End If

            Next

            ' Nothing when no candidate table resolves the rest of the path.
            Return row

        End If

    End Function

    ''' <summary>
    ''' Adds items straight to vList; the Catch swallows every exception, so on failure vList can be
    ''' left partly filled.
    ''' </summary>
    Public Sub fillPickValueLists(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection, ByRef metaTable As DataTable, ByVal fName As String)

        Dim rawVal As String
        Dim StdStr As Janus.Windows.GridEX.GridEXValueListItem
        Dim row As DataRow

        If fName.ToLower.Equals("record") Then

            STDfillLongUserNames(vList, metaTable.TableName, "OwnerId")
            Exit Sub

        End If

        Try

            row = findMetaDataRow(metaTable.TableName, fName.Split("."c))

            Select Case util.DbVarAsString(row("type")).ToLower

                Case "boolean"

                    For Each rawVal In "True,False".Split(","c)

                        StdStr = New Janus.Windows.GridEX.GridEXValueListItem
                        StdStr.Text = rawVal
                        StdStr.Value = rawVal
                        vList.Add(StdStr)

                    Next

                Case "reference"

                    Select Case util.DbVarAsString(row("reference")).ToLower

                        Case "user"

                            ' Passes the metadata field name so that queues are added only when
                            ' that name ends in "ownerid".
                            STDfillLongUserNames(vList, row.Table.TableName, CStr(row("field")))

                        Case "recordtype"

                            STDfillRecordTypes(vList, row.Table.TableName)

                        Case Else


                    End Select


                Case Else

                    For Each rawVal In util.DbVarAsString(row("displayvalue")).Split("|"c)

                        StdStr = New Janus.Windows.GridEX.GridEXValueListItem
                        StdStr.Text = rawVal
                        StdStr.Value = rawVal
                        vList.Add(StdStr)

                    Next

            End Select


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Exact match on the field column; an empty name or any error from Select gives False.
    ''' </summary>
    Public Function FieldInMeta(ByRef metaTable As DataTable, ByVal fName As String) As Boolean

        Try

            If fName.Length = 0 Then

                Return False

            End If

            If metaTable.Select("field = '" & fName & "'").Length > 0 Then

                Return True

            Else

                Return False

            End If

        Catch ex As Exception

            Return False

        End Try


    End Function

    ''' <summary>
    ''' An unknown id throws on (0), and that, like any failed conversion, returns False.
    ''' </summary>
    Public Function isUserActive(ByRef OwnerID As String) As Boolean

        Try

            Return CBool(DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & OwnerID & "'")(0)("IsActive"))

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Labels read "Last, First" sorted by LastName, with " [Inactive]" appended for inactive
    ''' users, e.g. "Smith, Ann [Inactive]"; the ID is the user id. Queues come after all users.
    ''' Returns Nothing when there are no users and no queues.
    ''' </summary>
    Private Function GetLongUserNames(ByVal TableName As String, ByVal fieldName As String) As ID_Val()

        Dim QArow As DataRow
        Dim IDstr As String
        Dim item() As ID_Val = Nothing
        Dim counter As Integer = 0

        For Each QArow In DTGlobalMetaData.UserMetaData.Tables("User").Select("id <> ''", "LastName")

            IDstr = util.DbVarAsString(QArow("LastName")) & ", " & util.DbVarAsString(QArow("FirstName"))

            If Not QArow("IsActive") Then

                IDstr = IDstr & " [Inactive]"

            End If

            ReDim Preserve item(counter)
            item(counter) = New ID_Val
            item(counter).Value = IDstr
            item(counter).ID = CStr(QArow("id"))
            counter += 1

        Next

        ' Any field name ending in "ownerid", in any letter case, qualifies, and queues are
        ' matched on the lower-cased table name.
        If fieldName.ToLower.EndsWith("ownerid") Then

            For Each QArow In DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & TableName.ToLower & "'")

                ReDim Preserve item(counter)
                item(counter) = New ID_Val
                item(counter).Value = CStr("Queue:" & QArow("QueueName"))
                ' Both the ID and the Value carry the "Queue:" prefix here.
                item(counter).ID = CStr("Queue:" & QArow("id"))
                counter += 1

            Next

        End If

        Return item

    End Function

    ''' <summary>
    ''' Lists child relationship names that are non-null and Queryable, sorted by name, with ID
    ''' equal to Value; Nothing if there are none.
    ''' </summary>
    Private Function GetSubObjectList(ByVal tableName As String) As ID_Val()

        Dim item() As ID_Val = Nothing
        Dim counter As Integer = 0

        For Each row As DataRow In DTGlobalMetaData.ChildTable(tableName).Select("(relationshipName IS NOT NULL) and Queryable", "relationshipName")
            ReDim Preserve item(counter)
            item(counter) = New ID_Val
            item(counter).Value = CStr(row("relationshipName"))
            item(counter).ID = CStr(row("relationshipName"))
            counter += 1
        Next

        Return item

    End Function

    ''' <summary>
    ''' Grid-list version of GetLongUserNames.
    ''' </summary>
    Private Sub STDfillLongUserNames(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection, ByVal TableName As String, ByVal fieldName As String)

        Dim QArow As DataRow
        Dim IDstr As String
        Dim vStr As Janus.Windows.GridEX.GridEXValueListItem

        For Each QArow In DTGlobalMetaData.UserMetaData.Tables("User").Select("id <> ''", "LastName")

            IDstr = util.DbVarAsString(QArow("LastName")) & ", " & util.DbVarAsString(QArow("FirstName"))

            If Not QArow("IsActive") Then

                IDstr = IDstr & " [Inactive]"

            End If

            vStr = New Janus.Windows.GridEX.GridEXValueListItem
            vStr.Text = IDstr
            vStr.Value = QArow("id")
            vList.Add(vStr)

        Next

        If fieldName.ToLower.EndsWith("ownerid") Then

            For Each QArow In DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & TableName.ToLower & "'")

                vStr = New Janus.Windows.GridEX.GridEXValueListItem
                vStr.Text = CStr("Queue:" & QArow("QueueName"))
                ' Only Text carries the "Queue:" prefix; Value is the bare queue id, unlike the ID
                ' in GetLongUserNames.
                vStr.Value = QArow("id")
                vList.Add(vStr)

            Next

        End If

    End Sub

    ''' <summary>
    ''' Record types for the table, sorted by Name, always followed by one "**Empty Value**" entry
    ''' with ID "", so the array is never Nothing.
    ''' </summary>
    Private Function GetRecordTypes(ByVal TableName As String) As ID_Val()

        Dim rtRow As DataRow
        Dim items() As ID_Val
        Dim counter As Integer = 0

        For Each rtRow In DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("Table = '" & TableName & "'", "Name")

            ReDim Preserve items(counter)
            items(counter) = New ID_Val
            items(counter).Value = CStr(rtRow("name"))
            items(counter).ID = CStr(rtRow("id"))
            counter += 1

        Next

        ' counter now equals the number of record types, so this slot is added after them.
        ReDim Preserve items(counter)
        items(counter) = New ID_Val
        items(counter).Value = "**Empty Value**"
        items(counter).ID = ""

        Return items

    End Function

    ''' <summary>
    ''' Grid-list version of GetRecordTypes, ending with the same empty-value item whose value is
    ''' "".
    ''' </summary>
    Private Sub STDfillRecordTypes(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection, ByVal TableName As String)

        Dim rtRow As DataRow
        Dim vStr As Janus.Windows.GridEX.GridEXValueListItem

        For Each rtRow In DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("Table = '" & TableName & "'", "Name")

            vStr = New Janus.Windows.GridEX.GridEXValueListItem
            vStr.Text = CStr(rtRow("name"))
            vStr.Value = rtRow("id")
            vList.Add(vStr)

        Next

        vStr = New Janus.Windows.GridEX.GridEXValueListItem
        vStr.Text = "**Empty Value**"
        vStr.Value = ""
        vList.Add(vStr)

    End Sub

End Module

''' <summary>
''' Pairs a stored ID with display text; ToString returns Value, so a control that shows items by
''' ToString displays the text.
''' </summary>
Public Class ID_Val

    Public ID As String
    Public Value As String

    Overrides Function ToString() As String

        Return Value

    End Function


End Class
