' Scores the records of each duplicate group so a master record can be picked, then writes the
' results back to the local VistaDB file. MasterRules_BuildScoreHash fills a MasterScoreDictionary
' keyed by record Id. The Apply methods query a table and add a rule's score to matching entries,
' so the dictionary must already hold those Ids. The Fill methods then copy icon, checked flag and
' score from the dictionary into table rows. MasterRules_GetMostRecentOppToVisaDb and
' MasterRules_GetXXXSubObjectCount add computed columns that rules can sort on, and every SQL text
' built here is also appended to _sqlCalls.
Imports System.Text
Imports VistaDB
Imports VistaDB.DDA
Imports VistaDB.Provider

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region "Master Rule Application"

    '-------------------------------------------------------------------------------------------
    ' MasterRules_ApplyTopMatchingScoring
    '-------------------------------------------------------------------------------------------
    Public Sub MasterRules_ApplyTopMatchingScoring(ByRef vistaDbConn As VistaDB.Provider.VistaDBConnection,
                                                   ByVal tableName As String,
                                                   ByVal orderLimit As String,
                                                   ByVal ascDesc As String,
                                                   ByVal ruleScore As Integer,
                                                   ByRef scoreHash As MasterScoreDictionary,
                                                   Optional ByVal dupeKey As String = "",
                                                   Optional ByVal justChecked As Boolean = False,
                                                   Optional ByVal onlyAuto As Boolean = False,
                                                   Optional ByVal unCheckedRecords As Boolean = False,
                                                   Optional ByVal dontIncludeMaster As Boolean = False)

        ' vistaSql is declared but the method builds its query in groupOrderSql.
        Dim vistaSql As String
        Dim lastKey As String
        Dim lastSortValue As String
        Dim sortValue As String
        Dim currentId As String
        Dim currentKey As String

        ' Any row whose key differs from this starting value opens a new group, so the first row
        ' read is scored as the top of its group.
        lastKey = "zzzzzzzzzzzzzzzzzzzzzzzzzzz"

        ' Collects the optional filters, each ending in " AND ", so they can be joined in any
        ' combination and trimmed once at the end.
        Dim whereCriteria As New System.Text.StringBuilder
        Dim groupOrderSql As String = ""

        Dim commandUpdate As VistaDB.Provider.VistaDBCommand
        Dim updateReader As VistaDB.Provider.VistaDBDataReader

        If unCheckedRecords = True Then
            ' With unCheckedRecords, a table variable first collects the key of every group in
            ' _dedupeObject that already has a checked row (AlvoRix_Use = 1). The WHERE clause
            ' below then drops whole groups, not single rows, so groups with a chosen record are
            ' left alone. The column width is one more than the longest group key.
            groupOrderSql = "DECLARE @used TABLE (DupeKey VarChar(" & CStr(_foundDupeStorage.MaxGroupStringLength + 1) & ")); INSERT @used (DupeKey) (SELECT AlvoRix_dupeKey FROM [" & _dedupeObject & "] WHERE AlvoRix_Use = 1); "
        End If
        ' Column order matters to the loop below: 0 is the group key, 1 is the Id and 2 is the
        ' sort value. The key is also cast to varbinary so sorting on it keeps all rows of one key
        ' next to each other.
        groupOrderSql = groupOrderSql & "SELECT AlvoRix_dupeKey,Id," & orderLimit & ",cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted FROM [" & tableName & "]"

        If justChecked = True Then
            whereCriteria.Append("AlvoRix_Use = TRUE AND ")
        End If

        If unCheckedRecords = True Then
            whereCriteria.Append("AlvoRix_dupeKey NOT IN (SELECT DupeKey FROM @used) AND ")
        End If

        If onlyAuto = True Then
            whereCriteria.Append("AlvoRix_Icon = " & CStr(RecordIcon.AutoDupe) & " AND ")
        End If

        If dontIncludeMaster = True Then
            whereCriteria.Append("AlvoRix_Icon != " & CStr(RecordIcon.MasterDupe) & " AND ")
        End If

        ' Restricts the query to a single group; the key is escaped for single quotes because it
        ' is placed inside a literal.
        If dupeKey.Length > 0 Then
            whereCriteria.Append("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(dupeKey, False) & "' AND ")
        End If

        Dim colum As String
        colum = orderLimit


        ' Only a plain column name is checked against the metadata of _dedupeObject. Computed
        ' columns named "Calc_..." (see GetVistaCalcFieldName) and expressions containing "(" are
        ' skipped.
        If colum.ToLower.StartsWith("calc") = False AndAlso colum.ToLower.Contains("(") = False Then

            Dim csdt As DataTable = DTGlobalMetaData.MetaDataTable(_dedupeObject)
            Dim isNullable As Boolean = util.getMetaFieldVariableExtended(csdt, colum, "nullable")
            ' Rows with a null sort value are left out, so a null can never rank as the top value
            ' of a group.
            If isNullable = True Then
                whereCriteria.Append("(" & colum & " IS NOT NULL) AND ")
            End If
        End If

        If whereCriteria.Length > 0 Then
            ' Every fragment ends in " AND ", so cutting four characters removes the trailing "AND
            ' " and leaves a space before the next clause. Example: "AlvoRix_Use = TRUE AND "
            ' becomes "AlvoRix_Use = TRUE ".
            whereCriteria.Length = whereCriteria.Length - 4
            groupOrderSql = groupOrderSql & " WHERE " & whereCriteria.ToString
        End If

        ' ORDER BY uses only the text from "AlvoRix__" onward, while the SELECT above keeps the
        ' whole of orderLimit. Example: "LEN(Name) AlvoRix__Len" selects the expression but orders
        ' by "AlvoRix__Len".
        If (orderLimit.ToLower.Contains("alvorix__")) Then
            orderLimit = orderLimit.Substring(orderLimit.IndexOf("AlvoRix__", StringComparison.OrdinalIgnoreCase))
        End If

        ' Rows arrive grouped by binary key and, inside each group, ranked by the rule column in
        ' the requested direction. The loop depends on both of these.
        groupOrderSql = groupOrderSql & " ORDER BY AlvoRix_dupeKeySorted," & orderLimit & " " & ascDesc
        _sqlCalls.AppendLine(groupOrderSql)

        Try

            commandUpdate = New VistaDB.Provider.VistaDBCommand

            ' EscapeVistaSql rewrites the text using _mRelationshipFields before it is run.
            commandUpdate.CommandText = EscapeVistaSql(groupOrderSql, _mRelationshipFields)
            commandUpdate.Connection = vistaDbConn
            updateReader = commandUpdate.ExecuteReader()

            While updateReader.Read

                currentKey = updateReader(0)
                sortValue = util.DbVarAsString(updateReader(2))
                ' Within a group, every row whose sort value equals the group's first value also
                ' gets the score, so ties for the top value all score. Example, descending values
                ' 10, 10, 7 in group A: the first row sets lastSortValue to "10" and scores, the
                ' second matches "10" and scores, and the third ("7") gets nothing.
                If currentKey.Equals(lastKey) = True Then
                    If sortValue.Equals(lastSortValue) Then
                        currentId = updateReader(1)
                        scoreHash.Item(currentId).ScoreAdd(ruleScore)
                    Else
                        'do nothing because we are on a tie record
                    End If
                Else
                    ' A new group begins here: its first row sets the value that later rows of the
                    ' same group are compared against.
                    lastSortValue = util.DbVarAsString(updateReader(2))
                    currentId = updateReader(1)
                    scoreHash.Item(currentId).ScoreAdd(ruleScore)
                End If

                lastKey = currentKey
            End While


        Catch ex As Exception
            ' A failure in the query or in a dictionary lookup ends the loop. The SQL and message
            ' are logged, and scores already added stay in scoreHash.
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "MasterRules_ApplyTopMatchingScoring", "", "SQL Error: " & groupOrderSql & " Error: " & ex.Message)
        Finally
            If Not updateReader Is Nothing Then updateReader.Dispose()
            If Not commandUpdate Is Nothing Then commandUpdate.Dispose()
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------
    ' MasterRules_ApplyAllScoring
    '-------------------------------------------------------------------------------------------
    Public Sub MasterRules_ApplyAllScoring(ByRef vistaDbConn As VistaDB.Provider.VistaDBConnection,
                                           ByVal tableName As String,
                                           ByVal orderLimit As String,
                                           ByVal ruleScore As Integer,
                                           ByRef scoreHash As MasterScoreDictionary,
                                           Optional ByVal dupeKey As String = "",
                                           Optional ByVal justChecked As Boolean = False,
                                           Optional ByVal onlyAuto As Boolean = False,
                                           Optional ByVal unCheckedRecord As Boolean = False,
                                           Optional ByVal dontIncludeMaster As Boolean = False)

        ' Gives ruleScore to every row that meets the filters and the rule condition; there is no
        ' grouping or ranking.
        Dim whereCriteria As New System.Text.StringBuilder
        Dim groupOrderSql As String = ""

        Dim commandUpdate As VistaDB.Provider.VistaDBCommand
        Dim updateReader As VistaDB.Provider.VistaDBDataReader
        Dim currentId As String

        If unCheckedRecord = True Then
            groupOrderSql = "DECLARE @used TABLE (DupeKey VarChar(" & CStr(_foundDupeStorage.MaxGroupStringLength + 1) & ")); INSERT @used (DupeKey) (SELECT AlvoRix_dupeKey FROM [" & _dedupeObject & "] WHERE AlvoRix_Use = 1); "
        End If
        ' Only the Id is read, since every returned row scores the same.
        groupOrderSql = groupOrderSql & "SELECT Id FROM [" & tableName & "]"

        If justChecked = True Then
            whereCriteria.Append("AlvoRix_Use = TRUE AND ")
        End If

        If unCheckedRecord = True Then
            whereCriteria.Append("AlvoRix_dupeKey NOT IN (SELECT DupeKey FROM @used) AND ")
        End If

        If onlyAuto = True Then
            whereCriteria.Append("AlvoRix_Icon = " & CStr(RecordIcon.AutoDupe) & " AND ")
        End If

        If dontIncludeMaster = True Then
            whereCriteria.Append("AlvoRix_Icon != " & CStr(RecordIcon.MasterDupe) & " AND ")
        End If

        If dupeKey.Length > 0 Then
            whereCriteria.Append("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(dupeKey, False) & "' AND ")
        End If

        ' Here orderLimit is a condition, not a sort column. It is ANDed with the filters, so the
        ' rule condition decides which rows score.
        whereCriteria.Append(orderLimit & " AND ")

        ' Because the condition above is always appended, this branch always runs and the query
        ' always has a WHERE clause.
        If whereCriteria.Length > 0 Then
            whereCriteria.Length = whereCriteria.Length - 4
            groupOrderSql = groupOrderSql & " WHERE " & whereCriteria.ToString
        End If

        _sqlCalls.AppendLine(groupOrderSql)

        Try

            commandUpdate = New VistaDB.Provider.VistaDBCommand

            commandUpdate.CommandText = EscapeVistaSql(groupOrderSql, _mRelationshipFields)
            commandUpdate.Connection = vistaDbConn
            updateReader = commandUpdate.ExecuteReader()

            While updateReader.Read
                ' Each returned Id must be in scoreHash; a failed lookup stops the loop and is
                ' logged below.
                currentId = updateReader(0)
                scoreHash.Item(currentId).ScoreAdd(ruleScore)
            End While


        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "MasterRules_ApplyAllScoring", "", "SQL Error: " & groupOrderSql & " Error: " & ex.Message)
        Finally
            If Not updateReader Is Nothing Then updateReader.Dispose()
            If Not commandUpdate Is Nothing Then commandUpdate.Dispose()
        End Try

    End Sub
    '-------------------------------------------------------------------------------------------
    ' MasterRules_ApplyFirstMatchingScoring
    '-------------------------------------------------------------------------------------------
    Public Sub MasterRules_ApplyFirstMatchingScoring(ByRef vistaDbConn As VistaDB.Provider.VistaDBConnection,
                                                     ByVal tableName As String,
                                                     ByVal orderLimit As String,
                                                     ByVal ascDesc As String,
                                                     ByVal ruleScore As Integer,
                                                     ByRef scoreHash As MasterScoreDictionary,
                                                     Optional ByVal dupeKey As String = "",
                                                     Optional ByVal justChecked As Boolean = False,
                                                     Optional ByVal onlyAuto As Boolean = False,
                                                     Optional ByVal unCheckedRecord As Boolean = False,
                                                     Optional ByVal dontIncludeMaster As Boolean = False)

        ' vistaSql is declared but the query is built in groupOrderSql.
        Dim vistaSql As String
        Dim lastKey As String
        Dim currentId As String
        Dim currentKey As String

        ' Any row whose key differs from this starting value opens a group, so the first row read
        ' can score.
        lastKey = "zzzzzzzzzzzzzzzzzzzzzzzzzzz"

        Dim whereCriteria As New System.Text.StringBuilder
        Dim groupOrderSql As String = ""

        Dim commandUpdate As VistaDB.Provider.VistaDBCommand
        Dim updateReader As VistaDB.Provider.VistaDBDataReader

        If unCheckedRecord = True Then
            ' Checked group keys are stored as varbinary, and the exclusion below compares the
            ' cast key. Keys therefore match byte for byte, with the same encoding used for
            ' sorting. The column allows four bytes per character of the longest key plus one.
            groupOrderSql = "DECLARE @used TABLE (DupeKeySort VarBinary(" & CStr(4 * (_foundDupeStorage.MaxGroupStringLength + 1)) & ")); INSERT @used (DupeKeySort) (SELECT cast(AlvoRix_dupeKey as varbinary) FROM [" & _dedupeObject & "] WHERE AlvoRix_Use = 1); "
        End If
        groupOrderSql = groupOrderSql & "SELECT AlvoRix_dupeKey,Id,cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted FROM [" & tableName & "]"

        If justChecked = True Then
            whereCriteria.Append("AlvoRix_Use = TRUE AND ")
        End If

        If unCheckedRecord = True Then
            ' Compares the cast key with the stored binary keys, so a group is dropped only when
            ' its bytes equal those of a group holding a checked row.
            whereCriteria.Append("cast(AlvoRix_dupeKey as varbinary) NOT IN (SELECT DupeKeySort FROM @used) AND ")
        End If

        If onlyAuto = True Then
            whereCriteria.Append("AlvoRix_Icon = " & CStr(RecordIcon.AutoDupe) & " AND ")
        End If

        If dontIncludeMaster = True Then
            whereCriteria.Append("AlvoRix_Icon != " & CStr(RecordIcon.MasterDupe) & " AND ")
        End If

        If dupeKey.Length > 0 Then
            whereCriteria.Append("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(dupeKey, False) & "' AND ")
        End If

        Dim colum As String
        colum = orderLimit

        ' Only names starting with "calc" skip the metadata nullable lookup here; unlike the
        ' top-matching method, expressions with "(" are still looked up.
        If colum.ToLower.StartsWith("calc") = False Then

            Dim csdt As DataTable = DTGlobalMetaData.MetaDataTable(_dedupeObject)
            Dim isNullable As Boolean = util.getMetaFieldVariableExtended(csdt, colum, "nullable")
            If isNullable = True Then
                whereCriteria.Append("(" & colum & " IS NOT NULL) AND ")
            End If
        End If

        If whereCriteria.Length > 0 Then
            whereCriteria.Length = whereCriteria.Length - 4
            groupOrderSql = groupOrderSql & " WHERE " & whereCriteria.ToString
        End If

        ' Id is the last sort key, so when several rows tie on the rule value, the one with the
        ' lowest Id comes first and is the one that scores.
        groupOrderSql = groupOrderSql & " ORDER BY AlvoRix_dupeKeySorted," & orderLimit & " " & ascDesc & ",Id"
        _sqlCalls.AppendLine(groupOrderSql)

        Try

            commandUpdate = New VistaDB.Provider.VistaDBCommand

            ' The text is run as built, without passing through EscapeVistaSql.
            commandUpdate.CommandText = groupOrderSql 'clean order sql is fine
            commandUpdate.Connection = vistaDbConn
            updateReader = commandUpdate.ExecuteReader()

            While updateReader.Read

                currentKey = updateReader(0)

                ' Only the first row of each group scores; later rows of the same key are passed
                ' over. Example: group A with ordered Ids 5, 9 gives the score to 5 only.
                If currentKey.Equals(lastKey) = False Then
                    ' When a single group was requested, only rows with that exact key score, in
                    ' line with the WHERE filter.
                    If dupeKey.Length.Equals(0) OrElse dupeKey.Equals(currentKey) Then
                        currentId = updateReader(1)
                        scoreHash.Item(currentId).ScoreAdd(ruleScore)
                    End If
                End If

                lastKey = currentKey
            End While


        Catch ex As Exception
            ' Errors from the query or from a dictionary lookup end the loop and are logged with
            ' the SQL text; scores already added remain.
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "MasterRules_ApplyFirstMatchingScoring", "", "SQL Error: " & groupOrderSql & " Error: " & ex.Message)
        Finally
            If Not updateReader Is Nothing Then updateReader.Dispose()
            If Not commandUpdate Is Nothing Then commandUpdate.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same first-row-per-group scoring as MasterRules_ApplyFirstMatchingScoring, with two
    ''' differences. Checked groups are collected and excluded by their text keys rather than binary
    ''' keys. The ORDER BY has no Id tiebreaker, so among rows that tie on the rule value, the row
    ''' that scores is whichever the database returns first.
    ''' </summary>
    Public Sub MasterRules_ApplyFirstMatchingScoringOld(ByRef vistaDbConn As VistaDB.Provider.VistaDBConnection,
                                                        ByVal tableName As String,
                                                        ByVal orderLimit As String,
                                                        ByVal ascDesc As String,
                                                        ByVal ruleScore As Integer,
                                                        ByRef scoreHash As MasterScoreDictionary,
                                                        Optional ByVal dupeKey As String = "",
                                                        Optional ByVal justChecked As Boolean = False,
                                                        Optional ByVal onlyAuto As Boolean = False,
                                                        Optional ByVal unCheckedRecord As Boolean = False,
                                                        Optional ByVal dontIncludeMaster As Boolean = False)

        Dim vistaSql As String
        Dim lastKey As String
        Dim currentId As String
        Dim currentKey As String

        lastKey = "zzzzzzzzzzzzzzzzzzzzzzzzzzz"

        Dim whereCriteria As New System.Text.StringBuilder
        Dim groupOrderSql As String = ""

        Dim commandUpdate As VistaDB.Provider.VistaDBCommand
        Dim updateReader As VistaDB.Provider.VistaDBDataReader

        If unCheckedRecord = True Then
            ' The table variable holds text keys one character wider than the longest group key,
            ' and the WHERE clause compares text keys against it.
            groupOrderSql = "DECLARE @used TABLE (DupeKey VarChar(" & CStr(_foundDupeStorage.MaxGroupStringLength + 1) & ")); INSERT @used (DupeKey) (SELECT AlvoRix_dupeKey FROM [" & _dedupeObject & "] WHERE AlvoRix_Use = 1); "
        End If
        groupOrderSql = groupOrderSql & "SELECT AlvoRix_dupeKey,Id,cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted FROM [" & tableName & "]"

        If justChecked = True Then
            whereCriteria.Append("AlvoRix_Use = TRUE AND ")
        End If

        If unCheckedRecord = True Then
            whereCriteria.Append("AlvoRix_dupeKey NOT IN (SELECT DupeKey FROM @used) AND ")
        End If

        If onlyAuto = True Then
            whereCriteria.Append("AlvoRix_Icon = " & CStr(RecordIcon.AutoDupe) & " AND ")
        End If

        If dontIncludeMaster = True Then
            whereCriteria.Append("AlvoRix_Icon != " & CStr(RecordIcon.MasterDupe) & " AND ")
        End If

        If dupeKey.Length > 0 Then
            whereCriteria.Append("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(dupeKey, False) & "' AND ")
        End If

        Dim colum As String
        colum = orderLimit

        If colum.ToLower.StartsWith("calc") = False Then

            Dim csdt As DataTable = DTGlobalMetaData.MetaDataTable(_dedupeObject)
            Dim isNullable As Boolean = util.getMetaFieldVariableExtended(csdt, colum, "nullable")
            If isNullable = True Then
                whereCriteria.Append("(" & colum & " IS NOT NULL) AND ")
            End If
        End If

        If whereCriteria.Length > 0 Then
            whereCriteria.Length = whereCriteria.Length - 4
            groupOrderSql = groupOrderSql & " WHERE " & whereCriteria.ToString
        End If

        ' Without a final Id sort key, the order of rows that tie on the rule value is left to the
        ' database.
        groupOrderSql = groupOrderSql & " ORDER BY AlvoRix_dupeKeySorted," & orderLimit & " " & ascDesc
        _sqlCalls.AppendLine(groupOrderSql)

        Try

            commandUpdate = New VistaDB.Provider.VistaDBCommand

            commandUpdate.CommandText = groupOrderSql 'clean order sql is fine
            commandUpdate.Connection = vistaDbConn
            updateReader = commandUpdate.ExecuteReader()

            While updateReader.Read

                currentKey = updateReader(0)

                ' Only the first row of each key scores.
                If currentKey.Equals(lastKey) = False Then
                    If dupeKey.Length.Equals(0) OrElse dupeKey.Equals(currentKey) Then
                        currentId = updateReader(1)
                        scoreHash.Item(currentId).ScoreAdd(ruleScore)
                    End If
                End If

                lastKey = currentKey
            End While


        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "MasterRules_ApplyFirstMatchingScoring", "", "SQL Error: " & groupOrderSql & " Error: " & ex.Message)
        Finally
            If Not updateReader Is Nothing Then updateReader.Dispose()
            If Not commandUpdate Is Nothing Then commandUpdate.Dispose()
        End Try

    End Sub

    '-------------------------------------------------------------------------------------------
    ' MasterRules_BuildScoreHash
    '-------------------------------------------------------------------------------------------
    Private Function MasterRules_BuildScoreHash(Optional ByVal dupeKey As String = "",
                                                Optional ByVal justChecked As Boolean = False,
                                                Optional ByVal onlyAuto As Boolean = False,
                                                Optional ByVal unCheckedRecord As Boolean = False) As MasterScoreDictionary

        ' Maps each record Id to its group key. The Apply methods add scores to these entries, and
        ' the Fill methods read them back.
        Dim outScoringHash As New MasterScoreDictionary

        Dim whereCriteria As New System.Text.StringBuilder
        Dim groupSql As String = ""

        If unCheckedRecord = True Then
            ' Checked group keys are stored as varbinary, wide enough for four bytes per character
            ' of the longest key plus one; the filter below compares binary keys.
            groupSql = "DECLARE @used TABLE (DupeKeySort VarBinary(" & CStr(4 * (_foundDupeStorage.MaxGroupStringLength + 1)) & ")); INSERT @used (DupeKeySort) (SELECT cast(AlvoRix_dupeKey as varbinary) FROM [" & _dedupeObject & "] WHERE AlvoRix_Use = 1); "
        End If

        groupSql = groupSql & "SELECT Id, AlvoRix_dupeKey,cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted FROM [" & _dedupeObject & "]"

        ' For a single group, the Ids come straight from _foundDupeStorage and the database is not
        ' read. The other filters then do not apply, and every member of the group is added.
        If dupeKey.Length > 0 Then

            ' _foundDupeStorage.Item(dupeKey) must return a group for this key, because its Ids
            ' are read at once.
            For Each member As String In _foundDupeStorage.Item(dupeKey).Ids
                outScoringHash.Add(member, dupeKey)
            Next
        Else

            If justChecked = True Then
                whereCriteria.Append("AlvoRix_Use = TRUE AND ")
            End If

            If unCheckedRecord = True Then
                whereCriteria.Append("cast(AlvoRix_dupeKey as varbinary) NOT IN (SELECT DupeKeySort FROM @used) AND ")
            End If

            If onlyAuto = True Then
                whereCriteria.Append("AlvoRix_Icon = " & CStr(RecordIcon.AutoDupe) & " AND ")
            End If

            ' Unlike the Apply methods, there is no master-icon filter here, so master records are
            ' included in the dictionary.
            If whereCriteria.Length > 0 Then
                whereCriteria.Length = whereCriteria.Length - 4
                groupSql = groupSql & " WHERE " & whereCriteria.ToString
            End If

            ' Opens its own connection to _vistaDbFileName, so callers need not pass one. The
            ' connection, command and reader are disposed by the Using blocks, even on error.
            Using vistaDbConn As New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
                vistaDbConn.Open()
                Using command As New VistaDB.Provider.VistaDBCommand
                    command.CommandText = EscapeVistaSql(groupSql, _mRelationshipFields)
                    command.Connection = vistaDbConn

                    Using reader As VistaDB.Provider.VistaDBDataReader = command.ExecuteReader

                        While reader.Read
                            ' Column 0 is the Id and column 1 the group key; the varbinary column
                            ' is selected but not read.
                            outScoringHash.Add(reader(0), reader(1))
                        End While
                    End Using
                End Using
            End Using
        End If

        Return outScoringHash

    End Function

    ''' <summary>
    ''' Builds the same Id-to-key dictionary as MasterRules_BuildScoreHash. Here checked groups are
    ''' excluded by comparing text keys, and only Id and key are selected.
    ''' </summary>
    Private Function MasterRules_BuildScoreHashOld(Optional ByVal dupeKey As String = "",
                                                   Optional ByVal justChecked As Boolean = False,
                                                   Optional ByVal onlyAuto As Boolean = False,
                                                   Optional ByVal unCheckedRecord As Boolean = False) As MasterScoreDictionary

        Dim outScoringHash As New MasterScoreDictionary

        Dim whereCriteria As New System.Text.StringBuilder
        Dim groupSql As String = ""

        If unCheckedRecord = True Then
            ' The table variable holds text keys one character wider than the longest group key.
            groupSql = "DECLARE @used TABLE (DupeKey VarChar(" & CStr(_foundDupeStorage.MaxGroupStringLength + 1) & ")); INSERT @used (DupeKey) (SELECT AlvoRix_dupeKey FROM [" & _dedupeObject & "] WHERE AlvoRix_Use = 1); "
        End If

        groupSql = groupSql & "SELECT Id, AlvoRix_dupeKey FROM [" & _dedupeObject & "]"

        If dupeKey.Length > 0 Then

            ' For a single group, the members come from _foundDupeStorage and no query is run.
            For Each member As String In _foundDupeStorage.Item(dupeKey).Ids
                outScoringHash.Add(member, dupeKey)
            Next
        Else

            If justChecked = True Then
                whereCriteria.Append("AlvoRix_Use = TRUE AND ")
            End If

            If unCheckedRecord = True Then
                whereCriteria.Append("AlvoRix_dupeKey NOT IN (SELECT DupeKey FROM @used) AND ")
            End If

            If onlyAuto = True Then
                whereCriteria.Append("AlvoRix_Icon = " & CStr(RecordIcon.AutoDupe) & " AND ")
            End If

            If whereCriteria.Length > 0 Then
                whereCriteria.Length = whereCriteria.Length - 4
                groupSql = groupSql & " WHERE " & whereCriteria.ToString
            End If

            Using vistaDbConn As New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
                vistaDbConn.Open()
                Using command As New VistaDB.Provider.VistaDBCommand
                    command.CommandText = EscapeVistaSql(groupSql, _mRelationshipFields)
                    command.Connection = vistaDbConn

                    Using reader As VistaDB.Provider.VistaDBDataReader = command.ExecuteReader

                        While reader.Read
                            ' Reads column 0 as the Id and column 1 as the group key.
                            outScoringHash.Add(reader(0), reader(1))
                        End While
                    End Using
                End Using
            End Using
        End If

        Return outScoringHash

    End Function


    '-------------------------------------------------------------------------------------------
    ' MasterRules_FillVistaDbFromHash
    '-------------------------------------------------------------------------------------------
    Private Sub MasterRules_FillVistaDbFromHash(ByRef scoreHash As MasterScoreDictionary,
                                                ByVal loadTable As String,
                                                Optional ByVal dupeKey As String = "",
                                                Optional ByVal justChecked As Boolean = False,
                                                Optional ByVal onlyAuto As Boolean = False,
                                                Optional ByVal unCheckedRecord As Boolean = False)

        ' Filters are built the same way as the SQL clauses and then passed to the table's
        ' SetFilter instead of a query.
        Dim whereCriteria As New System.Text.StringBuilder
        Dim scoreRecord As SingleRecord

        ' Opens the file through the DDA layer in exclusive read-write mode, so the update needs
        ' sole access to _vistaDbFileName while it runs.
        Using conn As VistaDB.DDA.IVistaDBDatabase = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)
            Using currentTable As VistaDB.DDA.IVistaDBTable = conn.OpenTable(loadTable, True, False)

                If dupeKey.Length > 0 Then
                    whereCriteria.Append("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(dupeKey, False) & "' AND ")
                End If
                If justChecked = True Then
                    whereCriteria.Append("AlvoRix_Use = TRUE AND ")
                End If

                ' Here unCheckedRecord keeps only rows that are themselves unchecked. The Apply
                ' methods instead drop whole groups that hold a checked row.
                If unCheckedRecord = True Then
                    whereCriteria.Append("AlvoRix_Use = FALSE AND ")
                End If

                If onlyAuto = True Then
                    whereCriteria.Append("AlvoRix_Icon = " & CStr(RecordIcon.AutoDupe) & " AND ")
                End If

                ' Cutting four characters removes the last "AND " and leaves a trailing space that
                ' the filter accepts as written.
                If whereCriteria.Length > 0 Then
                    whereCriteria.Length = whereCriteria.Length - 4
                    currentTable.SetFilter(whereCriteria.ToString, True)
                End If

                currentTable.First()

                While Not currentTable.EndOfTable
                    ' Rows whose Id has no score record are skipped and keep their stored values.
                    scoreRecord = scoreHash.Item(currentTable.Get("Id").Value)
                    If Not IsNothing(scoreRecord) Then
                        ' Icon and score overwrite the stored values; AlvoRix_Use is only ever set
                        ' to True here, so a record checked earlier stays checked.
                        currentTable.PutInt64("AlvoRix_Icon", scoreRecord.Icon)
                        If scoreRecord.isSet = True Then
                            currentTable.PutBoolean("AlvoRix_Use", True)
                        End If
                        ' The stored score is replaced with the total from the dictionary, not
                        ' added to it.
                        currentTable.PutInt64("AlvoRix_Score", scoreRecord.Score)
                        currentTable.Post()
                    End If

                    currentTable.Next()
                End While

            End Using
        End Using


    End Sub

    '-------------------------------------------------------------------------------------------
    ' MasterRules_FillVistaDbJustScoreFromHash - adds the master rule scores only, very fast
    '-------------------------------------------------------------------------------------------
    Private Sub MasterRules_FillVistaDbJustScoreFromHash(ByRef scoreHash As MasterScoreDictionary,
                                                         ByVal loadTable As String,
                                                         ByVal scoreField As String)

        ' Writes only the score into the chosen column and leaves icon and checked flag untouched.
        Dim scoreRecord As SingleRecord

        ' Needs exclusive read-write access to the file for the whole pass.
        Using conn As VistaDB.DDA.IVistaDBDatabase = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)
            Using currentTable As VistaDB.DDA.IVistaDBTable = conn.OpenTable(loadTable, True, False)


                currentTable.First()

                While Not currentTable.EndOfTable
                    ' There is no filter and no null check, so every row of loadTable needs an
                    ' entry in scoreHash for Score to be read.
                    scoreRecord = scoreHash.Item(currentTable.Get("Id").Value)

                    currentTable.PutInt64(scoreField, scoreRecord.Score)
                    currentTable.Post()

                    currentTable.Next()
                End While

            End Using
        End Using

    End Sub

    '-------------------------------------------------------------------------------------------
    ' MasterRules_GetMostRecentOppToVisaDb
    '-------------------------------------------------------------------------------------------
    Private Sub MasterRules_GetMostRecentOppToVisaDb(ByVal idList() As String,
                                                     ByVal vistaField As String)

        ' Fetches, for the given account Ids, a value per Id into IDS_DateHash and copies it into
        ' a new column of the local Account table.
        Dim getRecentOpp As New sForceDT.GetRecentOpportunity
        Dim currentRow As VistaDB.DDA.IVistaDBRow
        Dim columns() As VistaField
        Dim vistaCreateMessage As String = ""

        'Create a temporary table with the date column for the passed ids
        ReDim columns(0)
        ' Describes the one column to add to the Account table; its name is vistaField and it has
        ' no default.
        Dim vfield0 As New VistaField
        vfield0.FieldName = vistaField
        vfield0.FieldType = CType(19, VistaDBType)
        vfield0.DefaultValue = Nothing
        columns(0) = vfield0

        ' The Account table is built with this column before the data is fetched, so the
        ' write-back below finds the field.
        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, "Account", Nothing, vistaCreateMessage, "Account", columns, True)
        getRecentOpp.IDS_IDlist = idList
        ' Ids are requested in batches of at most 800.
        getRecentOpp.IDS_RetrieveMax = 800
        getRecentOpp.SelectIntoDataSet()

        ' The fetch completes in the background. This loop polls every 100 ms, shows progress in
        ' LabelNumberDupes and calls Application.DoEvents so the form keeps repainting. Nothing
        ' here ends the wait other than IDS_Done turning True.
        While getRecentOpp.IDS_Done = False
            LabelNumberDupes.Text = "Accessing Recent Opportunities. count: " & getRecentOpp.IDS_curCount & " of " & getRecentOpp.IDS_totalCount & " Downloading"
            Threading.Thread.Sleep(100)
            Application.DoEvents()
        End While

        Try
            'now we have the account table saved

            Using conn As VistaDB.DDA.IVistaDBDatabase = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                Using currentTable As VistaDB.DDA.IVistaDBTable = conn.OpenTable("Account", True, False)
                    currentTable.First()

                    While Not currentTable.EndOfTable
                        currentRow = currentTable.CurrentRow

                        ' Only rows whose Id was returned by the fetch are changed; the rest keep
                        ' the column's default.
                        If getRecentOpp.IDS_DateHash.Contains(currentTable.Get("Id").Value) = True Then
                            currentRow(vistaField).Value = getRecentOpp.IDS_DateHash.Item(currentTable.Get("Id").Value)
                            currentTable.CurrentRow = currentRow
                            currentTable.Post()
                        End If

                        currentTable.Next()
                    End While
                End Using
            End Using
        Catch ex As Exception
        End Try


        getRecentOpp = Nothing

    End Sub

    '-------------------------------------------------------------------------------------------
    ' MasterRules_GetXXXSubObjectCount
    '-------------------------------------------------------------------------------------------
    Private Sub MasterRules_GetXXXSubObjectCount(ByRef idlist() As String,
                                                 ByVal currentObject As String,
                                                 ByVal addToTable As String,
                                                 ByVal currentVistaFields() As String,
                                                 ByVal addToGridEx As Boolean,
                                                 ByRef rulesTable As DataTable)

        Dim vistaField As String

        ' Each rules row with match "Most XX Objects" names a child relationship in its Value, and
        ' each one becomes a count column.
        Dim selectedDataRowsArray() As DataRow = rulesTable.Select("match = 'Most XX Objects'")
        For Each row As DataRow In selectedDataRowsArray

            ' Example: Value "Contacts" gives the column "Calc_Contacts__Count".
            vistaField = GetVistaCalcFieldName(row.Item("Value"))

            ' A column already present in currentVistaFields is not counted again.
            If (util.InListArray(vistaField, currentVistaFields, False) = False) Then

                ' The relationship is looked up in the child metadata of currentObject. Its child
                ' object and the field that links back to the parent decide what is counted.
                If (DTGlobalMetaData.ChildTable(currentObject).Select("relationshipname = '" & row.Item("Value") & "'").Length > 0) Then
                    Dim childTable As String = DTGlobalMetaData.ChildTable(currentObject).Select("relationshipName = '" & row.Item("Value") & "'")(0).Item("childSObject")
                    Dim fieldname As String = DTGlobalMetaData.ChildTable(currentObject).Select("relationshipName = '" & row.Item("Value") & "'")(0).Item("field")

                    ' Fills vistaField in addToTable with the number of childTable records per Id
                    ' in idlist.
                    MasterRules_GetSubObjectCountsToVisaDb(idlist, childTable, addToTable, fieldname, vistaField)
                    If addToGridEx = True Then
                        ' The grid column is headed "#" plus the relationship name, e.g. "#
                        ' Contacts".
                        MasterRules_AddFieldToGridEx(vistaField, "# " & row.Item("Value"), CType(0, Janus.Windows.GridEX.EditType), CType(0, Janus.Windows.GridEX.ColumnType), "", False)
                    End If
                Else
                    ' A missing relationship adds no column. The log is written at once, and the
                    ' loop goes on with the next rule.
                    DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Apply Master Rule", currentObject, "The sub object count for relationship: " & row.Item("Value") & " failed because the relationship does not exist")
                    DTGlobalLogFile.ForceWriteLog()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the computed column name for a sub-object count. Its "Calc_" start makes the scoring
    ''' methods skip the metadata nullable lookup for these columns.
    ''' </summary>
    Private Function GetVistaCalcFieldName(ByRef value As String) As String
        Return "Calc_" & value & "__Count"
    End Function

#End Region


End Class
