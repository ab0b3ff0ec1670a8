' Reads and writes Salesforce records through the shared globalSforce SOAP connection, for bulk
' updates, single inserts, clones, counts and loading query results into DataSets. Updates either
' take record Ids directly or find them with a SOQL lookup, then hand paired field-name and value
' arrays to batch helpers or direct update and create calls. The table-building and retrieval
' functions page through results with queryMore until the result reports done, adding rows to
' caller-supplied tables or to DataSets built from field metadata. Most methods catch failures and
' write them to DTGlobalLogFile, returning zero, an empty string, Nothing or False instead of
' throwing.
Imports salesforce.Sforce
Imports System.Xml
Imports System.Text
Imports System.Web.Services.Protocols
Imports DemandTools.DTGlobals
Imports SmartPropertyGrid.Utils

Partial Public Class sForceDT

#Region "Common Update Functions"

    ''' <summary>
    ''' Applies the same field values (flist paired with dlist by index, plus fields listed in
    ''' nullList to blank) to every record whose idField equals idValue. When no record matches, it
    ''' writes a "No objects found to update" entry to the log and counts it as an error.
    ''' </summary>
    Public Sub UpdateObjects(tableName As String,
                             idValue As String,
                             idField As String,
                             FieldType As String,
                             flist() As String,
                             dlist() As String,
                             Optional nullList() As String = Nothing)

        Dim BatchUpdater As New BatchUpdateObjects

        'Get all of the IDs for the objects we load into BatchUpdater
        Dim ids() As String
        Dim tmpQuery As String

        ' Matching on the Id field itself needs no lookup, so the single Id becomes the whole work
        ' list.
        If idField.ToLower = "id" Then
            ReDim ids(0)
            ids(0) = idValue
        Else
            ' Any other match field is first resolved to record Ids with a SOQL query whose
            ' literal is shaped by FieldType.
            tmpQuery = "Select Id From " & tableName + " Where " + idField

            Select Case FieldType.ToLower
                Case "system.string"
                    tmpQuery = tmpQuery & " = '" & util.SFDCescapeSingleQuotes(idValue) & "'"
                ' Numeric literals are written unquoted and always carry a decimal part. For
                ' example, idValue "42" becomes "= 42.0", while "42.5" is used as given.
                Case "system.double", "3"
                    If idValue.IndexOf(".") > 0 Then
                        tmpQuery = tmpQuery & " = " & idValue
                    Else
                        tmpQuery = tmpQuery & " = " & idValue & ".0"
                    End If
                ' Integer types (by .NET type name or by the code "4") are written bare, with no
                ' quoting or decimal suffix.
                Case "system.int32", "system.int64", "system.integer", "4"
                    tmpQuery = tmpQuery & " = " & idValue
                ' MoveObjectToMaster passes CStr(True), which lowercases to "true" and lands here,
                ' so its value is quoted and escaped like a string.
                Case "true"
                    tmpQuery = tmpQuery & " = '" & util.SFDCescapeSingleQuotes(idValue) & "'"
                Case Else
                    tmpQuery = tmpQuery & " = '" & util.SFDCescapeSingleQuotes(idValue) & "'"
            End Select

            ' ids comes back as Nothing when the lookup finds nothing; the check below relies on
            ' that to choose between updating and logging.
            ids = getIdsFromQuery(tmpQuery)
        End If

        'Add the objects by ID and the field list
        If Not IsNothing(ids) Then
            BatchUpdater.tableName = tableName
            ' Records are queued and sent in groups whose size comes from the global mass-update
            ' setting instead of one call per record.
            BatchUpdater.batchSize = DTGlobalPrims.MassEffectBatchSize
            For i As Integer = 0 To UBound(ids)
                BatchUpdater.addUpdateObject(ids(i), flist, dlist, nullList, "")
            Next
            ' forceUpdate sends whatever is still queued below a full batch; without it the last
            ' partial batch would not be sent.
            BatchUpdater.forceUpdate()
        Else
            Dim err As New LogFileEntry
            err.Action = "No objects found to update"
            err.SalesforceObject = tableName
            err.FromID = idField + ":" + idValue
            DTGlobalLogFile.IncrementErrorCount()
            DTGlobalLogFile.WriteLog(err)
        End If

    End Sub

    ''' <summary>
    ''' Creates one record of type tableName from field names in flist and values in dlist, which
    ''' must be at least as long as flist. It returns the new record's Id, or an empty string when
    ''' the create call throws.
    ''' </summary>
    Public Function InsertObject(tableName As String,
                                 flist() As String,
                                 dlist() As String,
                                 Optional nullList() As String = Nothing) As String

        Dim nodeName() As XmlElement
        Dim sobj As sObject
        Dim objects(0) As sObject
        Dim results() As SaveResult
        Dim x As Integer
        Dim doc As New XmlDocument

        ' One XML element per field is built, named by the field and holding its value as text,
        ' because the sObject carries its fields as raw elements in Any.
        ReDim Preserve nodeName(UBound(flist))
        For x = 0 To UBound(flist)
            nodeName(x) = doc.CreateElement(flist(x))
            nodeName(x).InnerText = dlist(x)
        Next
        sobj = New sObject
        sobj.type = tableName
        sobj.Any = nodeName
        If Not IsNothing(nullList) Then
            sobj.fieldsToNull = nullList
        End If
        objects(0) = sobj
        ' The outgoing record is logged before the create call, so the log holds it even if the
        ' call fails.
        DTGlobalLogFile.LogSobjectInformation(sobj, "Update")
        Try
            results = globalSforce.create(objects)
            DTGlobalLogFile.LogSalesforceSaveResult(results, "Insert")

        Catch ex As SoapException
            DTGlobalLogFile.WriteSoapException(ex, "Insert")
            Return ""
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Insert")
            Return ""
        End Try
        ' Only one record is sent, so the first SaveResult holds the new Id.
        Return results(0).id
    End Function

#End Region

#Region "Batch Update Routes by Specific Type"

    'convenience functions for move to master acount and change owner - these can be done with the bulkUpdate section on another screen.
    Public Sub MoveObjectToMasterReParent(MasterAccountID As String,
                                          ObjType As String,
                                          ObjID As String,
                                          MasterOwnerID As String,
                                          ObjFieldName As String,
                                          limitRows() As DataRow)

        ' Moves every child record of type ObjType whose ObjFieldName points at ObjID over to
        ' MasterAccountID. Children matching all the WhereStr conditions in limitRows also get
        ' MasterOwnerID as their owner.
        Dim whereClause As New StringBuilder
        Dim removeClause As New StringBuilder
        Dim BigList As DataSet
        ' Id and OwnerId are always fetched; ReqTypes starts as two zero entries for them, and
        ' each extra field named in limitRows adds its own type code.
        Dim ReqFields() As String = New String() {"id", "OwnerId"}
        Dim ReqTypes(1) As Integer
        Dim fieldList() As String = New String() {ObjFieldName}
        Dim valueList() As String = New String() {MasterAccountID}
        Dim row As DataRow
        Dim objects() As salesforce.Sforce.sObject = Nothing
        Dim nodeCount As Integer = 0
        For Each row In limitRows
            ' A field needed by several limit rows is added only once, keeping the column list
            ' free of duplicates.
            If Not util.InListArray(row("ReqChildField"), ReqFields) Then
                ReDim Preserve ReqFields(UBound(ReqFields) + 1)
                ReDim Preserve ReqTypes(UBound(ReqTypes) + 1)
                ReqFields(UBound(ReqFields)) = row("ReqChildField")
                ReqTypes(UBound(ReqTypes)) = row("ChildFieldType")
            End If
        Next
        ' An empty DataSet with one table per the requested fields and types is built first, so
        ' the query below has typed columns to fill.
        BigList = sfUtility.BuildDumpDataSet("ChildSet", ObjType, ReqFields, ReqTypes)
        whereClause.Length = 0
        whereClause.Append("Select ")
        For Each field As String In ReqFields
            whereClause.Append(field)
            whereClause.Append(",")
        Next
        ' Trims the trailing comma left by the field loop, so for fields id, OwnerId the text
        ' reads "Select id,OwnerId From ...".
        whereClause.Length -= 1
        whereClause.Append(" From ")
        whereClause.Append(ObjType)
        whereClause.Append(" Where ")
        whereClause.Append(ObjFieldName)
        whereClause.Append(" = '")
        whereClause.Append(util.SFDCescapeSingleQuotes(ObjID))
        whereClause.Append("'")
        Me.SoqlIntoDataSet(BigList, ObjType, whereClause.ToString, False)
        removeClause.Length = 0
        ' All limit conditions are joined with AND, each in parentheses, and {NOWTIME} is replaced
        ' with the current time as a DataTable date literal. For two rows "A" and "B" the filter
        ' is "(A) AND (B)".
        For Each row In limitRows
            removeClause.Append("(")
            removeClause.Append(CStr(row("WhereStr")).Replace("{NOWTIME}", util.DataTableDateLiteral(Now)))
            removeClause.Append(")")
            removeClause.Append(" AND ")
        Next
        ' Removes the final " AND " (five characters); this needs at least one row in limitRows.
        removeClause.Length -= 5
        ' Children that fail the combined condition get only the new parent field.
        For Each row In BigList.Tables(ObjType).Select("NOT (" & removeClause.ToString & ")")
            ReDim Preserve objects(nodeCount)
            objects(nodeCount) = sfUtility.buildSobject(fieldList, valueList, ObjType, row("Id"), Nothing)
            nodeCount += 1
        Next
        ' The field and value lists grow to include OwnerId only after the parent-only records are
        ' built, so this order is what keeps the two groups different.
        ReDim Preserve fieldList(1)
        ReDim Preserve valueList(1)
        fieldList(1) = "OwnerId"
        valueList(1) = MasterOwnerID
        ' Children that meet every condition get both the new parent and the new owner.
        For Each row In BigList.Tables(ObjType).Select(removeClause.ToString)
            ReDim Preserve objects(nodeCount)
            objects(nodeCount) = sfUtility.buildSobject(fieldList, valueList, ObjType, row("Id"), Nothing)
            nodeCount += 1
        Next
        ' Re-parented children go out in update calls of up to 200 records, mixing parent-only
        ' and parent-plus-owner records.
        If Not IsNothing(objects) Then
            ' Chunking example: 450 records go out as calls of 200, 200 and 50, each with its
            ' results logged.
            For chunkStart As Integer = 0 To objects.Length - 1 Step 200
                ' The array upper bound is one less than the chunk length, so the last chunk is
                ' sized to what is left.
                Dim chunk(Math.Min(200, objects.Length - chunkStart) - 1) As salesforce.Sforce.sObject
                Array.Copy(objects, chunkStart, chunk, 0, chunk.Length)
                DTGlobalLogFile.LogSalesforceSaveResult(globalSforce.update(chunk), "Update")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Moves records whose ObjFieldName equals ObjID under MasterAccountID by setting that same
    ''' field, and also sets OwnerId when MasterOwnerID is not empty.
    ''' </summary>
    Public Sub MoveObjectToMaster(MasterAccountID As String,
                                  ObjType As String,
                                  ObjID As String,
                                  Optional MasterOwnerID As String = "",
                                  Optional ObjFieldName As String = "AccountId")
        Dim ReqFields() As String = New String() {ObjFieldName}
        Dim ReqValues() As String = New String() {MasterAccountID}
        If MasterOwnerID <> "" Then
            ReDim Preserve ReqFields(1)
            ReDim Preserve ReqValues(1)
            ReqFields(1) = "OwnerId"
            ReqValues(1) = MasterOwnerID
        End If
        ' The lookup field and the field being changed are the same, so records pointing at ObjID
        ' are found and then repointed to MasterAccountID.
        UpdateObjects(ObjType, ObjID, ObjFieldName, CStr(True), ReqFields, ReqValues, Nothing)
    End Sub

    ''' <summary>
    ''' Reassigns a single record of type tabName to newOwnerID by passing a one-item Id list to the
    ''' by-Id update path.
    ''' </summary>
    Public Sub ChangeOwner(tabName As String,
                           ObjectID As String,
                           newOwnerID As String)

        Dim fieldList() As String = New String() {"OwnerId"}
        Dim valueList() As String = New String() {newOwnerID}
        Dim ObjStrArray(0) As String
        ObjStrArray(0) = ObjectID
        UpdateObjectsFromIDs(tabName, ObjStrArray, fieldList, valueList, Nothing)

    End Sub

#End Region

#Region "Functions to move sfObject"

    ''' <summary>
    ''' Copies the records that cloneSfObjs returns, whose fields come from FieldList and from the
    ''' master account and owner Ids, and inserts the copies in batches. Nothing is logged or
    ''' inserted when no clones are returned.
    ''' </summary>
    Public Sub CloneAndMoveToMaster(ByVal objtype As String,
                                    ByVal ObjFieldName As String,
                                    ByVal ObjectID As String,
                                    ByVal MasterAccountID As String,
                                    ByVal FieldList As String,
                                    MasterOwnerID As String)

        Dim objSet() As sObject
        Dim inserter As New BatchInsertSObjects
        objSet = cloneSfObjs(objtype, ObjFieldName, ObjectID, MasterAccountID, FieldList, MasterOwnerID)

        If Not IsNothing(objSet) Then
            ' Each clone is logged before any insert, so the log lists what was attempted even if
            ' the inserts fail.
            For Each logObj In objSet
                DTGlobalLogFile.LogSobjectInformation(logObj, "Clone")
            Next
        End If

        If Not IsNothing(objSet) Then
            For Each sobj In objSet
                inserter.addInsertSObject(sobj)
            Next
            ' Sends any records still queued below a full batch.
            inserter.forceUpdate()
        End If

    End Sub

#End Region

#Region "Counts"

    ''' <summary>
    ''' Returns the number of contacts on the account, taken from the query's reported size. Any
    ''' exception gives 0, so a failure cannot be told apart from an account with no contacts.
    ''' </summary>
    Public Function CountAccountContacts(ByVal accountID As String) As Integer
        Try
            Dim tmpQueryString As String = "SELECT id FROM Contact WHERE accountID = '" & util.SFDCescapeSingleQuotes(accountID) & "'"
            Return globalSforce.query(tmpQueryString).size
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Counts records of ObjectType linked by accountID. ExtraSOQL is appended as written right
    ''' after the closing quote, so it must start with its own leading space and operator, such as "
    ''' AND IsClosed = false".
    ''' </summary>
    Public Function CountAccountObjects(ByVal ObjectType As String,
                                        ByVal accountID As String,
                                        Optional ByVal ExtraSOQL As String = "") As Integer
        Dim tmpQueryString As String
        Try
            tmpQueryString = "SELECT id FROM " + ObjectType + " WHERE accountID = '" & util.SFDCescapeSingleQuotes(accountID) & "'" & ExtraSOQL
            Return globalSforce.query(tmpQueryString).size
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Counts records of ObjectType whose IdField equals IdValue, with the value always quoted; it
    ''' returns 0 on any exception.
    ''' </summary>
    Public Function CountSfObjects(ByVal ObjectType As String,
                                   ByVal IdValue As String,
                                   ByVal IdField As String) As Integer
        Dim tmpQueryString As String
        Try
            tmpQueryString = "SELECT id FROM " + ObjectType + " WHERE " + IdField + " = '" & util.SFDCescapeSingleQuotes(IdValue) & "'"
            Return globalSforce.query(tmpQueryString).size
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads two aggregates for one duplicate rule: the number of duplicate record sets and the sum
    ''' of their record counts. Both outputs are reset to 0 on any failure.
    ''' </summary>
    Public Sub CountDuplicateRuleTotals(ByVal idValue As String,
                                        ByRef groupCount As Integer,
                                        ByRef totalCount As Double)
        Dim tmpQueryString As String
        Dim resultSet As QueryResult
        Try
            tmpQueryString = "select count(Id), sum(recordcount) FROM duplicaterecordset where duplicateruleid = '" & util.SFDCescapeSingleQuotes(idValue) & "'"
            resultSet = globalSforce.query(tmpQueryString)
            ' The aggregate query returns a single record whose fields come back in select order,
            ' so the first element is the count and the second the sum.
            groupCount = util.DbVarAsInteger(resultSet.records(0).Any(0).InnerText)
            totalCount = util.DbVarAsDouble(resultSet.records(0).Any(1).InnerText)
        Catch ex As Exception
            groupCount = 0
            totalCount = 0
        End Try
    End Sub

    ''' <summary>
    ''' For each parent record from soqlStr, adds a row holding the parent Id and the sum of
    ''' childField over the records in the RelationshipName subquery. A parent with no child records
    ''' gets a row with 0.
    ''' </summary>
    Public Sub CreateSumationObjectTable(soqlStr As String,
                                         ByRef childTable As DataTable,
                                         childField As String,
                                         RelationshipName As String)

        Dim queryResults As QueryResult
        Dim queryResult As sObject
        Dim xChild As XmlElement
        Dim objInfo() As XmlElement
        Dim childRow As DataRow
        Dim queryOK As Boolean = True
        Dim childCount As Double = 0

        Try
            queryResults = globalSforce.query(soqlStr)
            While queryOK
                ' A page with no records gives an upper bound of -1, so the loop body is skipped
                ' without an error.
                For nodeCount As Integer = 0 To If(IsNothing(queryResults.records), -1, queryResults.records.GetUpperBound(0))
                    queryResult = queryResults.records(nodeCount)
                    objInfo = queryResult.Any
                    childRow = childTable.NewRow
                    ' The total restarts for each parent so sums do not carry over between rows.
                    childCount = 0
                    For i As Integer = 0 To objInfo.Length - 1
                        If objInfo(i).LocalName.ToLower.Equals(RelationshipName.ToLower) Then
                            For x = 0 To objInfo(i).ChildNodes.Count - 1
                                If objInfo(i).ChildNodes(x).LocalName.ToLower.Equals("records") Then
                                    xChild = objInfo(i).ChildNodes(x)
                                    For y = 0 To xChild.ChildNodes.Count - 1
                                        If xChild.ChildNodes(y).LocalName.ToLower.Equals(childField.ToLower) Then
                                            ' For example, child values 2, 3.5 and 0 add up to
                                            ' 5.5; matching is case-insensitive and stops at the
                                            ' first matching field in each child record.
                                            childCount += util.DbVarAsDouble(xChild.ChildNodes(y).InnerText)
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                    childRow(childField) = childCount
                    childRow("Id") = queryResult.Id
                    childTable.Rows.Add(childRow)
                Next
                If queryResults.done Then
                    queryOK = False
                Else
                    ' Results arrive in pages; queryMore with the locator fetches the next page
                    ' until done is set.
                    queryResults = globalSforce.queryMore(queryResults.queryLocator)
                End If
            End While
            ' Errors are logged. Rows added before a failure stay in the table, but
            ' AcceptChanges is not reached for them.
            childTable.AcceptChanges()
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Turns the RelationshipName subquery into one row per child record, pairing the parent's Id
    ''' in "id" with the child's Id in the column RelationshipName &amp; ".id". Parents without
    ''' children add no rows.
    ''' </summary>
    Public Sub CreateSubObjectTable(soqlStr As String,
                                    ByRef childTable As DataTable,
                                    RelationshipName As String)

        Dim queryResults As QueryResult
        Dim queryResult As sObject
        Dim xChild As XmlElement
        Dim objInfo() As XmlElement
        Dim childRow As DataRow
        Dim queryOK As Boolean = True

        Try
            queryResults = globalSforce.query(soqlStr)
            While queryOK
                For nodeCount As Integer = 0 To If(IsNothing(queryResults.records), -1, queryResults.records.GetUpperBound(0))
                    queryResult = queryResults.records(nodeCount)
                    objInfo = queryResult.Any
                    childRow = childTable.NewRow
                    For i As Integer = 0 To objInfo.Length - 1
                        If objInfo(i).LocalName.ToLower.Equals(RelationshipName.ToLower) Then
                            For x = 0 To objInfo(i).ChildNodes.Count - 1
                                If objInfo(i).ChildNodes(x).LocalName.ToLower.Equals("records") Then
                                    xChild = objInfo(i).ChildNodes(x)
                                    For y = 0 To xChild.ChildNodes.Count - 1
                                        If xChild.ChildNodes(y).LocalName.ToLower.Equals("id") Then
                                            ' A new row is made for each child Id, so a parent
                                            ' with three children yields three rows.
                                            childRow = childTable.NewRow
                                            childRow("id") = queryResult.Id
                                            childRow(RelationshipName & ".id") = xChild.ChildNodes(y).InnerText
                                            childTable.Rows.Add(childRow)
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                Next
                If queryResults.done Then
                    queryOK = False
                Else
                    queryResults = globalSforce.queryMore(queryResults.queryLocator)
                End If
            End While
            ' Accepting changes marks the loaded rows as unchanged, so later change tracking
            ' starts from the loaded data.
            childTable.AcceptChanges()
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Counts records of ObjectType whose matchIdField equals Id; it returns 0 on any exception.
    ''' </summary>
    Public Function CountSubObjects(ByVal ObjectType As String,
                                    ByVal Id As String,
                                    ByVal matchIdField As String) As Integer
        Dim tmpQueryString As String
        Try
            tmpQueryString = "SELECT id FROM " + ObjectType + " WHERE " + matchIdField + " = '" & util.SFDCescapeSingleQuotes(Id) & "'"
            Return globalSforce.query(tmpQueryString).size
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the number of opportunities on the account, or 0 on any exception.
    ''' </summary>
    Public Function CountAccountOps(ByVal accountID As String) As Integer
        Try
            Dim tmpQueryString As String = "SELECT id FROM Opportunity WHERE accountID = '" & util.SFDCescapeSingleQuotes(accountID) & "'"
            Return globalSforce.query(tmpQueryString).size
        Catch ex As Exception
            Return 0
        End Try
    End Function

#End Region

#Region "Common Retrieval Functions"

    ''' <summary>
    ''' Loads the records with the given Ids into a new DataSet whose single table, named TableName,
    ''' has one typed column for every field the metadata lookup returns.
    ''' </summary>
    Public Function objectIDtoDataSet(ByVal TableName As String,
                                      ByVal objIDs() As String) As DataSet
        Dim newDataSet As New DataSet
        Dim fieldArray() As String = Nothing
        Dim typeArray() As Integer = Nothing
        Dim sObjTable As DataTable

        sObjTable = newDataSet.Tables.Add(TableName)
        ' fieldArray and typeArray are filled by the lookup and stay paired by index; typeMatch
        ' turns each type code into the column's .NET type.
        sfUtility.getFieldAndTypeArray(fieldArray, typeArray, TableName)
        For i = 0 To UBound(fieldArray)
            Dim scol As New DataColumn(fieldArray(i))
            scol.DataType = sfUtility.typeMatch(typeArray(i))
            sObjTable.Columns.Add(scol)
        Next
        sObjTable.AcceptChanges()
        ' The comma-joined field list and the Id array drive the retrieval that fills the table
        ' built above.
        RetreiveIntoDataSet(newDataSet, util.strArray2CSV(fieldArray, ",", "", "", ""), TableName, objIDs, "")
        Return newDataSet

    End Function

    ''' <summary>
    ''' Single-Id form of the overload above; it wraps the one Id in an array and uses all fields of
    ''' the object.
    ''' </summary>
    Public Function objectIDtoDataSet(ByVal TableName As String,
                                      ByVal objID As String) As DataSet
        Dim newDataSet As New DataSet
        Dim fieldArray() As String = Nothing
        Dim typeArray() As Integer = Nothing
        Dim sObjTable As DataTable

        sObjTable = newDataSet.Tables.Add(TableName)
        sfUtility.getFieldAndTypeArray(fieldArray, typeArray, TableName)
        For i = 0 To UBound(fieldArray)
            Dim scol As New DataColumn(fieldArray(i))
            scol.DataType = sfUtility.typeMatch(typeArray(i))
            sObjTable.Columns.Add(scol)
        Next
        sObjTable.AcceptChanges()
        Dim idarr(0) As String
        idarr(0) = objID
        RetreiveIntoDataSet(newDataSet, util.strArray2CSV(fieldArray, ",", "", "", ""), TableName, idarr, "")
        Return newDataSet

    End Function

    ''' <summary>
    ''' Same as the single-Id form, but uses only the caller's fields and type codes, which must be
    ''' paired by index.
    ''' </summary>
    Public Function objectIDtoDataSet(ByVal TableName As String,
                                      ByVal objID As String,
                                      ByVal fieldArray() As String,
                                      ByVal typeArray() As Integer) As DataSet
        Dim newDataSet As New DataSet
        Dim sObjTable As DataTable

        sObjTable = newDataSet.Tables.Add(TableName)
        For i = 0 To UBound(fieldArray)
            Dim scol As New DataColumn(fieldArray(i))
            scol.DataType = sfUtility.typeMatch(typeArray(i))
            sObjTable.Columns.Add(scol)
        Next
        sObjTable.AcceptChanges()
        Dim idarr(0) As String
        idarr(0) = objID
        RetreiveIntoDataSet(newDataSet, util.strArray2CSV(fieldArray, ",", "", "", ""), TableName, idarr, "")
        Return newDataSet

    End Function

    ''' <summary>
    ''' Gathers the distinct non-empty MatchField values from ContactSet's table and retrieves
    ''' ObjectID and ObjectPullField for them from sfObject into a new two-column string table.
    ''' </summary>
    Public Function GetParentDataSet(ByRef ContactSet As DataSet,
                                     ByVal TableName As String,
                                     ByVal MatchField As String,
                                     ByVal sfObject As String,
                                     ByVal ObjectID As String,
                                     ByVal ObjectPullField As String) As DataSet
        Dim ReturnSet As New DataSet
        Dim fArray() As String = Nothing
        Dim vrow As DataRow
        ' The sentinel only has to differ from the first sorted value, so the first value is
        ' always kept.
        Dim lastid As String = "ZZZZZZZZZZZZZZZ"
        Dim count As Integer = 0
        Dim objIdColumn As New DataColumn(ObjectID)
        Dim objFieldColumn As New DataColumn(ObjectPullField)
        objIdColumn.DataType = Type.GetType("System.String")
        objFieldColumn.DataType = Type.GetType("System.String")
        Dim vtable As DataTable = ReturnSet.Tables.Add(sfObject)
        vtable.Columns.Add(objIdColumn)
        vtable.Columns.Add(objFieldColumn)
        ' Sorting by MatchField puts equal values next to each other, so comparing with the
        ' previous value is enough to drop duplicates. For example, B, A, B sorts to A, B, B and
        ' yields {A, B}.
        For Each vrow In ContactSet.Tables(TableName).Select(MatchField & " <> ''", MatchField)
            If (vrow(MatchField) <> lastid) Then
                ReDim Preserve fArray(count)
                fArray(count) = vrow(MatchField)
                lastid = fArray(count)
                count += 1
            End If
        Next
        ' When no row has a value, fArray is still Nothing when it is passed on.
        RetreiveIntoDataSet(ReturnSet, ObjectID & "," & ObjectPullField, sfObject, fArray, "")
        Return ReturnSet
    End Function

    Public Function SOQLtoSObjectArray(ByVal ObjSOQL As String) As sObject()
        'Purpose: Takes in a properly formatted SOQL statement and returns a queryResult 
        '         object for processing by the requesting routine.
        'Inputs: ObjSOQL - SOQL statement for retrieval of the specified object
        'Returns: Salesforce sObject()
        '
        Dim retlist() As sObject = Nothing
        Dim query As QueryResult
        Dim queryOK As Boolean = True
        Dim useQuery As String

        ' With org control on, the query is rewritten to add a record type limit before it is
        ' sent.
        If globalUseOrgControl Then
            useQuery = sfUtility.addRecordTypeLimit(ObjSOQL)
        Else
            useQuery = ObjSOQL
        End If

        Try
            query = globalSforce.query(useQuery)
            While queryOK    'Handles the maximum 500 objects limit for Salesforce
                If query.size >= 1 Then
                    ' Each page is appended to retlist, which stays Nothing when nothing is found.
                    ' On a failure partway through, the pages copied so far are returned.
                    util.SObjArrayCopy(query.records, retlist)
                End If
                If query.done Then
                    queryOK = False
                Else
                    query = globalSforce.queryMore(query.queryLocator)
                End If
            End While
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "")
        End Try
        Return retlist
    End Function

#End Region

#Region "Progress Watcher Functions"

    ''' <summary>
    ''' Runs ObjSOQL and, page by page, stores sub-object counts in the StoreField column of
    ''' datSet's ObjTable table, updating m_PercentDone for progress display. It returns True on
    ''' completion and False after logging an exception.
    ''' </summary>
    Public Function SOQLCountIntoDataSet(ByRef datSet As DataSet,
                                         ByVal ObjTable As String,
                                         ByVal StoreField As String,
                                         ByVal ObjSOQL As String,
                                         Optional ByVal useQueryAll As Boolean = False) As Boolean
        Dim queryResults As QueryResult
        Dim queryOK As Boolean = True
        Dim count As Integer = 0
        Dim useQuery As String

        If globalUseOrgControl Then
            useQuery = sfUtility.addRecordTypeLimit(ObjSOQL)
        Else
            useQuery = ObjSOQL
        End If
        ' Progress is reset before the query so a watcher does not see the previous run's value.
        m_PercentDone = 0
        Try
            If useQueryAll Then
                ' queryAll also returns deleted and archived records, which a normal query leaves
                ' out.
                queryResults = globalSforce.queryAll(useQuery)
            Else
                queryResults = globalSforce.query(useQuery)
            End If
            While queryOK
                If queryResults.size >= 1 AndAlso Not IsNothing(queryResults.records) Then
                    sfUtility.SObjectCountSubObjects(queryResults.records, datSet.Tables(ObjTable), StoreField)
                    ' Percent is taken before count grows, so it reflects rows already handled.
                    ' For example, with a size of 1200 and a batch size of 500, the pages report
                    ' 0, 42 and 83.
                    m_PercentDone = CInt(100 * (count / queryResults.size))
                    ' count grows by the configured batch size, not by the number of records
                    ' actually in the page.
                    count += globalSforce.QueryOptionsValue.batchSize
                End If
                If queryResults.done Then
                    queryOK = False
                Else
                    queryResults = globalSforce.queryMore(queryResults.queryLocator)
                End If
            End While
            Return True
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, ObjTable)
            Return False
        End Try
    End Function

#End Region

End Class
