' Loads Salesforce data into ADO.NET DataSets, single values, CSV text and cloned record arrays,
' and buffers new records so they can be created in batches. Query methods follow the same paging
' pattern: run query or queryAll, handle each page, then call queryMore with the locator until the
' result reports done. Retrieve methods split the id array into chunks and, for very long field
' lists, also split the fields into two calls whose rows are merged. Most methods log exceptions
' through DTGlobalLogFile and return False, an empty string or Nothing rather than rethrowing.
' BatchInsertObjects holds buffered SObjects plus parallel key lists that forceInsert fills with
' the new Ids.
Imports System.IO
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Xml
Imports salesforce.Sforce
Imports DemandTools.DTGlobals


Partial Public Class sForceDT


#Region "Generic Queries"

    ''' <summary>
    ''' Runs a SOQL query (or queryAll, which also returns deleted and archived rows) and appends
    ''' every page of records to objTable in datSet. Returns True once all pages are loaded and
    ''' False after logging any exception; rows from earlier pages stay in the DataSet either way.
    ''' When globalUseOrgControl is set, the SOQL first passes through addRecordTypeLimit.
    ''' </summary>
    Public Function SoqlIntoDataSet(ByRef datSet As System.Data.DataSet, objTable As String, objSoql As String, Optional queryAll As Boolean = False) As Boolean
        Dim queryResult As QueryResult
        Dim complete As Boolean = True
        Dim Iteration As Integer = 0
        Dim useSoql As String
        If globalUseOrgControl Then
            useSoql = sfUtility.addRecordTypeLimit(objSoql)
        Else
            useSoql = objSoql
        End If

        ' The DataSet locale is switched to en-US while records are converted and restored in
        ' Finally, so the caller's culture comes back even when the query throws.
        Dim CultureSetting As System.Globalization.CultureInfo = datSet.Locale
        datSet.Locale = New System.Globalization.CultureInfo("en-US")
        m_PercentDone = 0
        Try
            If queryAll Then
                queryResult = globalSforce.queryAll(useSoql)
            Else
                queryResult = globalSforce.query(useSoql)
            End If
            Do While (complete)
                If queryResult.size >= 1 Then
                    sfUtility.sObject2DataSet(queryResult.records, datSet, objTable)
                    ' Progress is computed before Iteration is advanced, so each page reports the
                    ' rows loaded before it. Example: size 5000 and batchSize 2000 report 0, 40
                    ' and 80 percent across the three pages.
                    m_PercentDone = CInt(100 * (Iteration / queryResult.size))
                    Iteration += globalSforce.QueryOptionsValue.batchSize
                End If
                ' Once done is True there is no further locator, so the loop ends without calling
                ' queryMore again.
                If queryResult.done Then
                    complete = False
                Else
                    queryResult = globalSforce.queryMore(queryResult.queryLocator)
                End If
            Loop
            Return True
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, objTable)
            Return False
        Finally
            datSet.Locale = CultureSetting
        End Try
    End Function

    ''' <summary>
    ''' Returns the text of retField from the first record the SOQL returns, matching the element
    ''' name without regard to case. Returns an empty string when the field is absent or when
    ''' anything throws, including the case where no record comes back.
    ''' </summary>
    Public Function SOQLintoSingleField(SOQL As String, retField As String) As String
        Dim useSoql As String
        If globalUseOrgControl Then
            useSoql = sfUtility.addRecordTypeLimit(SOQL)
        Else
            useSoql = SOQL
        End If
        Try
            Dim elems As XmlElement()
            elems = SOQLtoSObjectArray(useSoql)(0).Any

            For Each elem As XmlElement In elems
                If elem.LocalName.ToLower.Equals(retField.ToLower) Then
                    Return elem.InnerText
                End If
            Next
        Catch ex As Exception
            Return ""
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Fetches one field of one record by Id with a retrieve call, using retField as the whole
    ''' field list. The element name is matched without regard to case, and an empty string comes
    ''' back on no match or on any exception.
    ''' </summary>
    Public Function RetreiveSingleField(Table As String, idVal As String, retField As String) As String
        Dim tempIds(0) As String
        tempIds(0) = idVal
        Dim tempRecords As SObject()
        Try
            Dim elems As XmlElement()
            tempRecords = globalSforce.retrieve(retField, Table, tempIds)
            elems = tempRecords(0).Any

            For Each elem As XmlElement In elems
                If elem.LocalName.ToLower.Equals(retField.ToLower) Then
                    Return elem.InnerText
                End If
            Next
        Catch ex As Exception
            Return ""
        End Try
        Return ""
    End Function


    ''' <summary>
    ''' Chooses between one retrieve per id chunk and two retrieves with the field list split in
    ''' half, based on the length of fieldList in characters. The locale is restored without a
    ''' Finally block; both callees catch their own exceptions, so the restore line is still
    ''' reached.
    ''' </summary>
    Public Sub RetreiveIntoDataSet(ByRef datSet As System.Data.DataSet,
    fieldList As String, ObjTable As String, ObjIDs() As String, Optional TableName As String = "") '-> check fieldlist length to decide which retrieve sub to call.
        Dim CultureSetting As System.Globalization.CultureInfo = datSet.Locale
        datSet.Locale = New System.Globalization.CultureInfo("en-US")
        If (fieldList.Length < 19000) Then
            RetreiveIntoDataSetSmallFieldList(datSet, fieldList, ObjTable, ObjIDs, TableName)
        Else
            RetreiveIntoDataSetBigFieldList(datSet, fieldList, ObjTable, ObjIDs, TableName)
        End If
        datSet.Locale = CultureSetting
    End Sub


    ''' <summary>
    ''' Loads records whose IDField matches any of ObjIDs by building SELECT ... WHERE IDField IN
    ''' (...) statements and running each one as a query. The text is sent and the builder restarted
    ''' once it grows past MaxIDs characters, so a long id list becomes several queries. An empty
    ''' ObjIDs array runs no query at all.
    ''' </summary>
    Public Sub RetreiveSelectIntoDataSet(ByRef datSet As System.Data.DataSet, fieldList As String, ObjTable As String, IDField As String, ObjIDs() As String, Optional TableName As String = "")
        Dim RetObjects As SObject()
        Dim MaxIDs As Integer = 10000 'This to prevent oversized query statements with hundreds of ids.
        Dim selectStrBldr As New Text.StringBuilder
        Dim idCount As Integer = 0
        Dim idType As Integer
        Dim IDfMetaTable As System.Data.DataTable = DTGlobalMetaData.MetaDataTable(ObjTable)
        ' Quotes are used only when IDField is typed as string or id; other types such as numbers
        ' are written into the IN list bare.
        idType = util.getSoapType(IDfMetaTable, IDField, fType.id)
        Dim idDelimiter As String
        If idType = fType.string OrElse idType = fType.id Then
            idDelimiter = "'"
        Else
            idDelimiter = ""
        End If
        ' An empty TableName means the rows go into a DataTable named after the Salesforce object.
        If TableName.Length = 0 Then
            TableName = ObjTable
        End If
        Try
            selectStrBldr.Append("SELECT " & fieldList & " FROM " & ObjTable & " WHERE " & IDField & " IN (")
            For Each objID As String In ObjIDs
                'If we get max count, run the queries.  The "- 1" is to compensate for the extra comma.
                If selectStrBldr.Length > MaxIDs Then

                    ' Drops the trailing comma left by the last appended id before the closing
                    ' parenthesis is added.
                    selectStrBldr.Length = selectStrBldr.Length - 1
                    selectStrBldr.Append(")")
                    Dim flushedSelect As String = selectStrBldr.ToString
                    RetObjects = globalSforce.query(flushedSelect).records
                    selectStrBldr.Length = 0
                    selectStrBldr.Append("SELECT " & fieldList & " FROM " & ObjTable & " WHERE " & IDField & " IN (")
                    ' The builder is reset to the SELECT prefix, and the current id is appended
                    ' right after this block, so no id is lost at a flush.
                    idCount = 0
                    If Not IsNothing(RetObjects) Then
                        sfUtility.sObject2DataSet(RetObjects, datSet, TableName)
                    Else
                        DTGlobalLogFile.QuickWriteLogEntry("Retreive Select", "Warning", "", "No objects were returned to the restore file since zero records were found given the select string: " & flushedSelect)
                    End If
                End If
                selectStrBldr.Append(idDelimiter)
                ' Backslashes are escaped before quotes, so the backslash added in front of a
                ' quote is not doubled. For example O'Br\en becomes O\'Br\\en. A Nothing id
                ' becomes an empty string.
                selectStrBldr.Append(If(objID, "").Replace("\", "\\").Replace("'", "\'"))
                selectStrBldr.Append(idDelimiter)
                selectStrBldr.Append(",")
                idCount += 1
            Next
            ' idCount is zero here only when ObjIDs was empty, because every pass of the loop
            ' appends one id after any flush.
            If idCount = 0 Then Exit Sub
            selectStrBldr.Length = selectStrBldr.Length - 1
            selectStrBldr.Append(")")
            ' Only the first page of this query's result is read; queryMore is not called.
            RetObjects = globalSforce.query(selectStrBldr.ToString).records

            If Not IsNothing(RetObjects) Then
                sfUtility.sObject2DataSet(RetObjects, datSet, TableName)
            Else
                DTGlobalLogFile.QuickWriteLogEntry("Retreive Select", "Warning", "", "No objects were returned to the restore file since zero records were found given the select string: " & selectStrBldr.ToString)
            End If
        Catch SoapEx As System.Web.Services.Protocols.SoapException
            DTGlobalLogFile.WriteSoapException(SoapEx, "Retreive")
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Retreive")
        End Try
    End Sub

    ''' <summary>
    ''' Same result as RetreiveSelectIntoDataSet, but it cuts ObjIDs into fixed groups of MaxIDs ids
    ''' and joins each group with strArray2CSV, wrapping each id in idDelimiter.
    ''' </summary>
    Public Sub RetreiveSelectIntoDataSetOld(ByRef datSet As System.Data.DataSet, fieldList As String, ObjTable As String, IDField As String, ObjIDs() As String, Optional TableName As String = "")
        Dim RetObjects As SObject()
        Dim tempIDs() As String
        Dim curIDi As Integer
        Dim NumIds As Integer
        Dim MaxIDs As Integer
        MaxIDs = 100 'This to prevent oversized query statements with hundreds of ids.
        Dim selectStr As String = ""
        Dim idDelimiter As String
        Dim idType As Integer
        Dim IDfMetaTable As System.Data.DataTable = DTGlobalMetaData.MetaDataTable(ObjTable)
        idType = util.getSoapType(IDfMetaTable, IDField, fType.id)
        If idType = fType.string OrElse idType = fType.id Then
            idDelimiter = "'"
        Else
            idDelimiter = ""
        End If
        If TableName.Length = 0 Then
            TableName = ObjTable
        End If
        Try
            ' UBound of an empty array is -1, so no query runs. With 250 ids the groups start at
            ' 0, 100 and 200 and hold 100, 100 and 50 ids.
            For curIDi = 0 To UBound(ObjIDs) Step MaxIDs
                NumIds = Math.Min(MaxIDs, ObjIDs.Length - curIDi)
                ReDim tempIDs(NumIds - 1)
                Array.Copy(ObjIDs, curIDi, tempIDs, 0, NumIds)
                For idIndex As Integer = 0 To NumIds - 1
                    ' Escapes backslash first, then single quote, on a copy of the group, so the
                    ' caller's array is left as it is. Nothing entries are skipped.
                    If tempIDs(idIndex) IsNot Nothing Then tempIDs(idIndex) = tempIDs(idIndex).Replace("\", "\\").Replace("'", "\'")
                Next
                selectStr = "SELECT " & fieldList & " FROM " & ObjTable & " WHERE " & IDField & " IN (" & util.strArray2CSV(tempIDs, ",", idDelimiter) & ")"
                RetObjects = globalSforce.query(selectStr).records
                If Not IsNothing(RetObjects) Then
                    sfUtility.sObject2DataSet(RetObjects, datSet, TableName)
                Else
                    DTGlobalLogFile.QuickWriteLogEntry("Retreive Select", "Warning", "", "No objects were returned to the restore file since zero records were found given the select string: " & selectStr)
                End If
            Next
        Catch SoapEx As System.Web.Services.Protocols.SoapException
            DTGlobalLogFile.WriteSoapException(SoapEx, "Retreive")
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Retreive")
        End Try
    End Sub

    ''' <summary>
    ''' Retrieves records by Id in chunks of DTGlobalPrims.RetrieveMax and appends each chunk's rows
    ''' to TableName. An exception stops the remaining chunks after logging, and rows already loaded
    ''' stay in the DataSet.
    ''' </summary>
    Public Sub RetreiveIntoDataSetSmallFieldList(ByRef datSet As System.Data.DataSet,
    fieldList As String, ObjTable As String, ObjIDs() As String, Optional TableName As String = "")
        If TableName.Length = 0 Then
            TableName = ObjTable
        End If
        Try
            Dim RetObjects As SObject()
            Dim tempIDs() As String
            Dim curIDi As Integer
            Dim NumIds As Integer
            For curIDi = 0 To UBound(ObjIDs) Step DTGlobalPrims.RetrieveMax
                ' The last chunk holds only what is left. If RetrieveMax were 200, 450 ids would
                ' be sent as 200, 200 and 50.
                NumIds = Math.Min(DTGlobalPrims.RetrieveMax, ObjIDs.Length - curIDi)
                ReDim tempIDs(NumIds - 1)
                Array.Copy(ObjIDs, curIDi, tempIDs, 0, NumIds)
                RetObjects = globalSforce.retrieve(fieldList, ObjTable, tempIDs)

                sfUtility.sObject2DataSet(RetObjects, datSet, TableName)
            Next
        Catch SoapEx As System.Web.Services.Protocols.SoapException
            DTGlobalLogFile.WriteSoapException(SoapEx, "Retreive")
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Retreive")
        End Try
    End Sub


    ''' <summary>
    ''' Used for field lists too long for one retrieve: each id chunk is retrieved twice with half
    ''' of the fields each time. The second set of results is merged into the rows the first set
    ''' created rather than added as new rows.
    ''' </summary>
    Public Sub RetreiveIntoDataSetBigFieldList(ByRef datSet As System.Data.DataSet,
    fieldList As String, ObjTable As String, ObjIDs() As String, Optional TableName As String = "")
        If TableName.Length = 0 Then
            TableName = ObjTable
        End If
        Try
            Dim RetObjects1() As SObject
            Dim RetObjects2() As SObject
            Dim tempIDs() As String
            Dim fieldArray() As String
            Dim fieldArray1() As String
            Dim fieldArray2() As String
            Dim curIDi As Integer
            Dim splitFieldList As Int32
            Dim NumIds As Integer
            For curIDi = 0 To UBound(ObjIDs) Step DTGlobalPrims.RetrieveMax
                NumIds = Math.Min(DTGlobalPrims.RetrieveMax, ObjIDs.Length - curIDi)
                ReDim tempIDs(NumIds - 1)
                Array.Copy(ObjIDs, curIDi, tempIDs, 0, NumIds)

                fieldArray = fieldList.Split(","c)

                ' CInt rounds halves to even, so 5 fields give a first half of 2 (2.5 rounds down)
                ' and 7 fields give a first half of 4 (3.5 rounds up). The second half always
                ' takes the rest.
                splitFieldList = CInt(fieldArray.Length / 2)   'Split the fieldlist array in half.  These will be used to break up the retrieve statement.
                ReDim fieldArray1(splitFieldList - 1)
                ReDim fieldArray2(fieldArray.Length - splitFieldList - 1)
                Array.Copy(fieldArray, 0, fieldArray1, 0, splitFieldList)   'Loads the first array with the first half of the field array
                Array.Copy(fieldArray, splitFieldList, fieldArray2, 0, fieldArray.Length - splitFieldList)   'Loads the second array with the second half of the field array

                RetObjects1 = globalSforce.retrieve(util.strArray2CSV(fieldArray1), ObjTable, tempIDs)
                RetObjects2 = globalSforce.retrieve(util.strArray2CSV(fieldArray2), ObjTable, tempIDs)

                ' The order matters: sObject2DataSet must add the rows before sObject2DataSetMerge
                ' can fill in the other half of their columns.
                sfUtility.sObject2DataSet(RetObjects1, datSet, TableName)
                sfUtility.sObject2DataSetMerge(RetObjects2, datSet, TableName)
            Next
        Catch SoapEx As System.Web.Services.Protocols.SoapException
            DTGlobalLogFile.WriteSoapException(SoapEx, "Retreive")
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Retreive")
        End Try
    End Sub

#End Region

#Region "Query Strings"


    ''' <summary>
    ''' Queries OriginalFlist for the rows where idField equals idValue and returns them as CSV
    ''' text, one line per record, each line ending in CRLF. Returns an empty string when nothing
    ''' matches or on a SOAP or other error, after logging it.
    ''' </summary>
    Public Function getOriginalCSVdata(tableName As String, idValue As String, idField As String, FieldType As String, OriginalFlist() As String) As String
        Dim newData As String = ""
        Dim OldData As String = ""
        Dim delim As Char() = {","c}
        Dim query As String
        Dim qResult As QueryResult
        Dim validResult As Boolean = True
        Dim records() As XmlElement
        Dim colUpper As Integer
        Dim rowUpper As Integer
        Dim needsQuotes As System.Text.RegularExpressions.Regex
        ' A value is quoted when it holds a comma, a double quote or a line feed, which is what a
        ' CSV reader needs to keep it as one field.
        needsQuotes = New System.Text.RegularExpressions.Regex(",|""|\n")

        query = "SELECT "
        For Each i As String In OriginalFlist
            query &= i & ","
        Next
        ' TrimEnd removes every trailing comma, not only the one added by the loop.
        query = query.TrimEnd(delim)


        query &= " FROM " & tableName & " WHERE " & idField
        ' FieldType is a .NET type name compared in lower case. Strings are quoted and escaped,
        ' doubles are given a decimal point, and any other type is inserted as written.
        Select Case FieldType.ToLower
            Case "system.string"
                query &= " = '" & If(idValue, "").Replace("\", "\\").Replace("'", "\'") & "'"
            Case "system.double"
                ' A double written without a point gets ".0" added, so 42 becomes 42.0; 3.5 is
                ' used as it is.
                If idValue.IndexOf(".") > 0 Then
                    query &= " = " & idValue
                Else
                    query &= " = " & idValue & ".0"
                End If
            Case Else
                query &= " = " & idValue
        End Select

        Try
            qResult = globalSforce.query(query)

            If qResult.size = 0 Then Return ""
            Do While (validResult)
                colUpper = qResult.records.GetUpperBound(0)
                ' Values are written in the order of the record's elements, which is the order in
                ' which the query returned the fields.
                For i = 0 To colUpper
                    records = qResult.records(i).Any
                    rowUpper = records.Length - 1
                    newData = ""
                    For j = 0 To rowUpper
                        If needsQuotes.IsMatch(records(j).InnerText) = True Then
                            ' Embedded quotes are doubled inside the surrounding quotes, so He
                            ' said "hi" is written as "He said ""hi""".
                            newData &= """" & records(j).InnerText.Replace("""", """""") & ""","
                        Else
                            newData &= records(j).InnerText & ","
                        End If
                    Next
                    newData = newData.TrimEnd(delim)
                    OldData &= newData & vbCrLf
                Next
                If qResult.done = True Then
                    validResult = False
                Else
                    qResult = globalSforce.queryMore(qResult.queryLocator)
                End If
            Loop
        Catch SoapEx As System.Web.Services.Protocols.SoapException
            DTGlobalLogFile.WriteSoapException(SoapEx, "Select")
            Return ""
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Select")
            Return ""
        End Try


        Return OldData
    End Function

    ''' <summary>
    ''' Builds new SObjects, ready to insert, from the records where searchField equals searchVal.
    ''' Each copy keeps only the fields named in fieldList that have a non-empty value, writes
    ''' replaceVal in place of the searchField value, and, when MasterOwnerId is given, writes it in
    ''' place of OwnerId. Returns Nothing when the query throws or finds no rows.
    ''' </summary>
    Private Function cloneSfObjs(tableName As String, searchField As String, searchVal As String, replaceVal As String, fieldList As String, Optional MasterOwnerId As String = "") As SObject()
        Dim oldElem As XmlElement
        Dim sfObj As SObject
        Dim curSfObj As SObject
        Dim emptySfArray() As SObject = Nothing
        Dim xmlDoc As New XmlDocument
        Dim newElems() As XmlElement
        Dim qr As QueryResult
        Dim query As String
        Dim validResult As Boolean = True
        Dim newElemUpper As Integer
        Dim upperBound As Integer = 0
        ' searchVal is always quoted, so this is meant for text or Id search fields.
        query = "SELECT " & fieldList & " FROM " & tableName & " WHERE " & searchField & " = '" & If(searchVal, "").Replace("\", "\\").Replace("'", "\'") & "'"
        Try
            qr = globalSforce.query(query)
        Catch
            Return Nothing
        End Try

        If qr.size > 0 Then
            Do While (validResult)
                Dim colUpper As Integer = qr.records.GetUpperBound(0)
                For i = 0 To colUpper
                    ' Each source record starts a fresh element array, and newElemUpper counts
                    ' only the fields actually copied.
                    newElemUpper = 0
                    ReDim newElems(newElemUpper)
                    curSfObj = qr.records(i)
                    sfObj = New SObject
                    sfObj.type = tableName
                    Dim rowUpper As Integer = curSfObj.Any.GetUpperBound(0)
                    For j = 0 To rowUpper
                        oldElem = curSfObj.Any(j)
                        ' Fields with empty text are left out of the copy instead of being sent
                        ' blank.
                        If util.inList(oldElem.LocalName, fieldList) And oldElem.InnerText <> "" Then
                            ReDim Preserve newElems(newElemUpper)
                            newElems(newElemUpper) = xmlDoc.CreateElement(oldElem.LocalName)
                            ' The field names are compared in lower case, so the search field is
                            ' replaced whatever case the server returns it in.
                            If oldElem.LocalName.ToLower = searchField.ToLower Then
                                newElems(newElemUpper).InnerText = replaceVal
                            Else
                                newElems(newElemUpper).InnerText = oldElem.InnerText
                            End If
                            If MasterOwnerId <> "" And oldElem.LocalName.ToLower = "ownerid" Then newElems(newElemUpper).InnerText = MasterOwnerId
                            newElemUpper += 1
                        End If
                    Next
                    sfObj.Any = newElems
                    ' The result array grows by one for each cloned record, so its length equals
                    ' the number of rows the query returned across all pages.
                    ReDim Preserve emptySfArray(upperBound)
                    emptySfArray(upperBound) = sfObj
                    upperBound += 1
                Next
                If qr.done = True Then
                    validResult = False
                Else
                    qr = globalSforce.queryMore(qr.queryLocator)
                End If
            Loop
        End If
        Return emptySfArray

    End Function


    ''' <summary>
    ''' Runs the query, after the record type limit when globalUseOrgControl is set, and collects
    ''' the Id of every returned record across all pages, in result order. Returns Nothing when the
    ''' first query throws or matches no rows.
    ''' </summary>
    Private Function getIdsFromQuery(qString As String) As String()
        Dim queryResult As QueryResult
        Dim sObj As SObject
        Dim sfObjects() As String = Nothing
        Dim x As Integer = 0
        Dim validResult As Boolean = True
        Dim useSoql As String
        If globalUseOrgControl Then
            useSoql = sfUtility.addRecordTypeLimit(qString)
        Else
            useSoql = qString
        End If
        Try
            queryResult = globalSforce.query(useSoql)
        Catch ex As System.Web.Services.Protocols.SoapException
            Return Nothing
        Catch ex As System.Exception
            Return Nothing
        End Try
        If queryResult.size > 0 Then
            Do While (validResult)
                Dim colUpper As Integer = queryResult.records.GetUpperBound(0)
                For i As Integer = 0 To colUpper
                    sObj = queryResult.records(i)
                    ReDim Preserve sfObjects(x)
                    sfObjects(x) = sObj.Id
                    x += 1
                Next
                If queryResult.done = True Then
                    validResult = False
                Else
                    queryResult = globalSforce.queryMore(queryResult.queryLocator)
                End If
            Loop
        End If
        Return sfObjects
    End Function

#End Region

#Region "Batch Insert"

    ''' <summary>
    ''' Buffers SObjects for one table and sends them with create each time batchSize of them are
    ''' waiting. Callers call forceInsert once more at the end to send a partial last batch. keyList
    ''' receives the new Id for each added record in add order, or "Error" when the result has no
    ''' Id, and extraKeyList holds each caller's extraKey at the same position.
    ''' </summary>
    Public Class BatchInsertObjects
        Private m_tableName As String = ""
        Private m_keyList() As String
        Private m_extraKeyList() As String
        Private extraKeyListIndex As Integer = 0
        Private keyListIndex As Integer = 0
        ''' <summary>
        ''' The default of 200 matches the largest number of records one create call accepts.
        ''' </summary>
        Private m_batchSize As Integer = 200
        Private m_insertObjects() As SObject
        Private insertObjectIndex As Integer = 0
        ''' <summary>
        ''' Every batch's SaveResult array is added here, so it covers all records sent by this
        ''' instance.
        ''' </summary>
        Private ReadOnly _mInSertResults As New DtInSertResults
        Public ReadOnly Property InSertResult() As DtInSertResults
            Get
                Return _mInSertResults
            End Get
        End Property

        Public Property tableName() As String
            Get
                Return m_tableName
            End Get
            Set(value As String)
                m_tableName = value
            End Set
        End Property
        Public Property batchSize() As Integer
            Get
                Return m_batchSize
            End Get
            Set(value As Integer)
                m_batchSize = value
            End Set
        End Property
        Public ReadOnly Property keyList() As String()
            Get
                Return m_keyList
            End Get
        End Property
        Public ReadOnly Property extraKeyList() As String()
            Get
                Return m_extraKeyList
            End Get
        End Property
        ''' <summary>
        ''' Turns parallel arrays of field names (flist) and values (dlist) into one SObject of
        ''' tableName and adds it to the buffer. dlist needs at least as many entries as flist.
        ''' Names in nulllist are sent as fieldsToNull so those fields are cleared. It always
        ''' returns True; insert failures show up only in the log and in keyList.
        ''' </summary>
        Public Function addInsertObject(flist As String(), dlist As String(), Optional nulllist As String() = Nothing, Optional extraKey As String = "") As Boolean
            Dim xmlDoc As New XmlDocument
            ' extraKey is stored at add time, so its index equals the record's position among all
            ' records added to this instance.
            ReDim Preserve m_extraKeyList(extraKeyListIndex)
            m_extraKeyList(extraKeyListIndex) = extraKey
            extraKeyListIndex += 1
            Dim newElems() As XmlElement
            ReDim Preserve newElems(UBound(flist))
            Dim newElemUpper As Integer
            For newElemUpper = 0 To UBound(flist)
                newElems(newElemUpper) = xmlDoc.CreateElement(flist(newElemUpper))
                newElems(newElemUpper).InnerText = dlist(newElemUpper)
            Next
            Dim tempsObj As New SObject()
            tempsObj.type = tableName
            tempsObj.Any = newElems
            If Not IsNothing(nulllist) Then
                tempsObj.fieldsToNull = nulllist
            End If
            ReDim Preserve m_insertObjects(insertObjectIndex)
            m_insertObjects(insertObjectIndex) = tempsObj
            insertObjectIndex += 1
            ' When this add fills the batch, the create call runs during this add.
            If insertObjectIndex >= m_batchSize Then forceInsert()
            Return True
        End Function
        ''' <summary>
        ''' Sends the buffered records in one create call, logs the save results, and then clears
        ''' the buffer even when the call throws. It does nothing when the buffer is empty, so
        ''' calling it again after an automatic flush is harmless.
        ''' </summary>
        Public Sub forceInsert()
            Dim insertResults As SaveResult() = Nothing
            Dim i As Integer
            Dim ModId As String
            Dim newErrEntry As New DTGlobals.LogFileEntry
            If insertObjectIndex = 0 Then Exit Sub
            Try
                insertResults = globalSforce.create(m_insertObjects)
                DTGlobalLogFile.LogSalesforceSaveResult(insertResults, "Insert")
            Catch soapEx As System.Web.Services.Protocols.SoapException
                DTGlobalLogFile.WriteSoapException(soapEx, "Insert")
                Dim nLogEntry As New LogFileEntry
                nLogEntry.Action = "Batch Insert"
                nLogEntry.DemandToolsComponent = "Batch Insert"
                nLogEntry.ErrorMessage = "Batch insert failure.  " & insertObjectIndex.ToString & " records were not inserted"
                DTGlobalLogFile.WriteLog(nLogEntry)
                ' When the whole call throws, the key index moves past this batch with no Ids
                ' written. Those positions stay Nothing, so later keys still line up with
                ' extraKeyList.
                keyListIndex += insertObjectIndex

                ReDim Preserve m_keyList(keyListIndex)
            Catch ex As Exception
                DTGlobalLogFile.WriteException(ex, "Insert")
                Dim nLogEntry As New LogFileEntry
                nLogEntry.Action = "Batch Insert"
                nLogEntry.DemandToolsComponent = "Batch Insert"
                nLogEntry.ErrorMessage = "Batch insert failure.  " & insertObjectIndex.ToString & " records were not inserted"
                DTGlobalLogFile.WriteLog(nLogEntry)
                keyListIndex += insertObjectIndex

                ReDim Preserve m_keyList(keyListIndex)
            End Try

            If Not IsNothing(insertResults) Then
                _mInSertResults.Add(insertResults)
                ' Results are matched to buffered records by index, because create returns results
                ' in the order the records were sent.
                For i = 0 To insertResults.Length - 1
                    ReDim Preserve m_keyList(keyListIndex)
                    ModId = insertResults(i).id
                    If insertResults(i).success = False Then
                        newErrEntry = New DTGlobals.LogFileEntry
                        newErrEntry.DemandToolsComponent = "Batch Insert"
                        newErrEntry.SalesforceOperation = "Insert"
                        newErrEntry.SalesforceObject = m_insertObjects(i).type
                        ' Only the first error of a failed record goes into the log entry, and its
                        ' field:value pairs are written into Action so the failed row can be
                        ' identified.
                        newErrEntry.ErrorMessage = insertResults(i).errors(0).message
                        For Each elem As XmlElement In m_insertObjects(i).Any
                            newErrEntry.Action += elem.LocalName & ":" & elem.InnerText & "  "
                        Next
                        DTGlobalLogFile.WriteLog(newErrEntry)
                    End If
                    ' A failed record has no Id, so "Error" marks its position in keyList.
                    If IsNothing(ModId) Then
                        m_keyList(keyListIndex) = "Error"
                    Else
                        m_keyList(keyListIndex) = ModId
                    End If
                    keyListIndex += 1
                Next
            End If
            ' Clearing the array and the index lets the next addInsertObject start a new batch at
            ' position 0.
            m_insertObjects = Nothing
            insertObjectIndex = 0
        End Sub
    End Class

    Partial Public Class BatchInsertSObjects
        Private m_insertObjects() As SObject

        ''' <summary>
        ''' The number of buffered records at which addInsertSObject sends them automatically.
        ''' </summary>
        Public Property batchSize() As Integer
            Get
                Return m_batchSize
            End Get
            Set(value As Integer)
                m_batchSize = value
            End Set
        End Property

        ''' <summary>
        ''' Adds an SObject that has already been built to the buffer, and calls forceUpdate once
        ''' the buffer reaches m_batchSize. It always returns True.
        ''' </summary>
        Public Function addInsertSObject(InsSObjects As SObject) As Boolean
            ReDim Preserve m_insertObjects(insertObjectIndex)
            m_insertObjects(insertObjectIndex) = InsSObjects
            insertObjectIndex += 1
            If insertObjectIndex >= m_batchSize Then forceUpdate()
            Return True
        End Function
    End Class
#End Region


End Class
