' Runs Salesforce SOAP queries on background threads and loads the results into in-memory
' structures. Two counter classes build aggregate SOQL that groups child records by a reference
' field. They hand each result page to a fillObjectCounter, which adds one ObjectIdCount per group
' to a shared ObjectIdCountDictionary. Two retrieve classes fetch full records by Id in batches
' and write them into a DataTable, switching the dataset locale to en-US while they work. Callers
' set the public fields first, then call SelectIntoDataSet, then poll IDS_Done, IDS_curCount and
' IDS_Error or handle a Done event.
Imports System.Threading
Imports System.Xml
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports salesforce.Sforce

Partial Public Class sForceDT

#Region " Reflection Classes "
    ''' <summary>
    ''' Counts child records per parent, where the parents are picked by a SOQL condition rather
    ''' than an Id list. Result pages are filled on separate threads, but only one page at a time.
    ''' </summary>
    Public Class GetObjectCountsByParentQuery
        Private sThread As Thread
        Public SearchObject As String = ""
        Public SearchObjectReferenceField As String = ""
        Public ParentObject As String = ""
        Public ParentSOQL As String = ""
        ''' <summary>
        ''' Each page gets a new instance, so the Done handler always sees the instance for the page
        ''' most recently started.
        ''' </summary>
        Public WithEvents fillDataCounts As fillObjectCounter = Nothing
        Public IDS_curCount As Integer = 0
        ''' <summary>
        ''' Holds the group count the server reports in size, while IDS_curCount counts records
        ''' received so far.
        ''' </summary>
        Public IDS_totalCount As Integer
        Public IDS_Done As Boolean = False
        Public IDS_startTime As Date = Now
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_RetrieveMax As Integer = 100

        ''' <summary>
        ''' The same dictionary is handed to every fill instance, so counts from every page build up
        ''' in one place.
        ''' </summary>
        Private m_CountDictionary As New ObjectIdCountDictionary

        Public ReadOnly Property IDS_CountDictionary As ObjectIdCountDictionary
            Get
                Return m_CountDictionary
            End Get
        End Property

        ''' <summary>
        ''' Returns at once; the query and paging run on the new thread until IDS_Done becomes True.
        ''' </summary>
        Public Sub SelectIntoDataSet()
            sThread = New Thread(AddressOf GetObjectCounts_sub)
            sThread.Name = "GetObjectCounts"
            sThread.Start()
        End Sub

        ''' <summary>
        ''' Abort is sent only when the state is exactly Running, so a worker sleeping in its wait
        ''' loop reports WaitSleepJoin and is left alone.
        ''' </summary>
        Public Sub killSelect()
            If Not IsNothing(sThread) Then
                If sThread.ThreadState = ThreadState.Running Then
                    sThread.Abort()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Runs on the fill thread after each page. IDS_Done is set only for the last page
        ''' (qResults.done), so the Done events from earlier pages leave it False.
        ''' </summary>
        Private Sub fillDataCounts_Done() Handles fillDataCounts.Done
            If fillDataCounts.qResults.done AndAlso fillDataCounts.FillDone Then
                IDS_Done = True
            End If
        End Sub

        Private Sub GetObjectCounts_sub()
            Dim qResults As QueryResult
            Dim MoreRecords As Boolean = True

            IDS_Done = False
            ' Example: SearchObject "Child", SearchObjectReferenceField "ParentId", ParentObject
            ' "Parent", ParentSOQL "Active = true" gives "SELECT count(Id) objcount, ParentId FROM
            ' Child WHERE ParentId IN (SELECT Id FROM Parent WHERE Active = true) GROUP BY
            ' ParentId". ParentSOQL must therefore be a bare condition.
            Dim queryString As String = "SELECT count(Id) objcount, " & SearchObjectReferenceField & " FROM " & SearchObject & " WHERE " & SearchObjectReferenceField & " IN (SELECT Id FROM " & ParentObject & " WHERE " & ParentSOQL & ") GROUP BY " & SearchObjectReferenceField

            Try

                qResults = globalSforce.query(queryString)
                IDS_totalCount = qResults.size

                ' With no groups, finishes without starting a fill, and the dictionary keeps
                ' whatever it already held.
                If IDS_totalCount <= 0 Then
                    MoreRecords = False
                    IDS_Done = True
                    Exit Sub
                End If

                fillDataCounts = New fillObjectCounter
                fillDataCounts.countField = "objcount"
                fillDataCounts.objectField = SearchObjectReferenceField
                fillDataCounts.idCounts = m_CountDictionary
                fillDataCounts.qResults = qResults

                ' The first page is filled on its own thread while this thread goes on to request
                ' the next page.
                Dim fillSet As Thread = New Thread(AddressOf fillDataCounts.fillDataSet)
                fillSet.Start()

                ' Progress advances by the records in the page when the fill starts, not when it
                ' ends.
                IDS_curCount += qResults.records.GetLength(0)

                Do While MoreRecords = True
                    If qResults.done = True Then
                        MoreRecords = False
                    Else
                        ' The next page is fetched before waiting on the previous fill, so the
                        ' network call and the fill overlap.
                        qResults = globalSforce.queryMore(qResults.queryLocator)

                        'Wait for fill to finish before starting another
                        Do While fillDataCounts.FillDone = False
                            ' Waiting before fillDataCounts is replaced keeps two fills from
                            ' writing the shared dictionary at once.
                            System.Threading.Thread.Sleep(50)
                        Loop

                        fillDataCounts = New fillObjectCounter
                        fillDataCounts.countField = "objcount"
                        fillDataCounts.objectField = SearchObjectReferenceField
                        fillDataCounts.idCounts = m_CountDictionary
                        fillDataCounts.qResults = qResults
                        Dim fillSetMore As Thread = New Thread(AddressOf fillDataCounts.fillDataSet)
                        fillSetMore.Start()

                        IDS_curCount += qResults.records.GetLength(0)
                    End If
                Loop
            Catch se As System.Web.Services.Protocols.SoapException
                ' Setting IDS_Done together with IDS_Error lets pollers stop; a fill thread
                ' already started may still be running.
                IDS_Error = True
                IDS_ErrorMsg = se.Message
                DTGlobalLogFile.WriteSoapException(se, "Select")
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Select")
                IDS_Done = True
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Counts child records for an explicit list of reference Ids. It sends one aggregate query per
    ''' batch of IDS_RetrieveMax Ids and fills each result synchronously on the worker thread.
    ''' </summary>
    Public Class GetObjectCounts
        Private sThread As Thread
        Private m_IDS_IDlist() As String
        Public SearchObject As String = ""
        Public SearchObjectReferenceField As String = ""
        ''' <summary>
        ''' Inserted right before the reference field in WHERE, so a non-empty value must end with a
        ''' connector such as "Status = 'x' AND ".
        ''' </summary>
        Public ExtraSOQL As String = ""
        ''' <summary>
        ''' Switches to queryAll, which also returns deleted and archived records.
        ''' </summary>
        Public UseQueryAll As Boolean = False
        Public WithEvents fillDataCounts As fillObjectCounter = Nothing
        Public IDS_curCount As Integer = 0
        Public IDS_totalCount As Integer
        Public IDS_Done As Boolean = False
        Public IDS_startTime As Date = Now
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_RetrieveMax As Integer = 100

        Private m_CountDictionary As New ObjectIdCountDictionary

        Public ReadOnly Property IDS_CountDictionary As ObjectIdCountDictionary
            Get
                Return m_CountDictionary
            End Get
        End Property

        Public Property IDS_IDlist() As String()
            Get
                Return m_IDS_IDlist
            End Get
            Set(ByVal value As String())
                ' The setter reads value.Length, so assigning Nothing throws here.
                IDS_totalCount = value.Length
                m_IDS_IDlist = value
            End Set
        End Property

        Public Sub SelectIntoDataSet()
            sThread = New Thread(AddressOf GetObjectCounts_sub)
            sThread.Name = "GetObjectCounts"
            sThread.Start()
        End Sub

        Public Sub killSelect()
            If Not IsNothing(sThread) Then
                If sThread.ThreadState = ThreadState.Running Then
                    sThread.Abort()
                End If
            End If
        End Sub

        Private Sub GetObjectCounts_sub()
            Dim qResults As QueryResult

            Try
                IDS_Done = False
                Dim queryStringStart As String = "SELECT count(Id) objcount, " & SearchObjectReferenceField & " FROM " & SearchObject & " WHERE " & ExtraSOQL & SearchObjectReferenceField & " IN "
                Dim queryStringEnd As String = " GROUP BY " & SearchObjectReferenceField
                Dim queryString As String
                Dim currentCount As Integer
                Dim inStringArray() As String
                ' Example: 250 Ids with the default of 100 per batch gives start indexes 0, 100
                ' and 200, with batch sizes 100, 100 and 50. For an empty list UBound is -1, so
                ' the loop does not run and IDS_Done is set.
                For CurrentRetrieveIndex As Integer = 0 To UBound(IDS_IDlist) Step IDS_RetrieveMax

                    currentCount = Math.Min(IDS_RetrieveMax, IDS_IDlist.Length - CurrentRetrieveIndex)
                    ' Sized to the batch so the IN list holds exactly currentCount Ids.
                    ReDim inStringArray(currentCount - 1)
                    Array.Copy(IDS_IDlist, CurrentRetrieveIndex, inStringArray, 0, currentCount)

                    ' The batch goes to strArray2CSV with a comma separator and a single-quote
                    ' argument to build the text inside the IN parentheses.
                    queryString = queryStringStart & "(" & strArray2CSV(inStringArray, ",", "'", "", "") & ")" & queryStringEnd

                    If UseQueryAll Then
                        qResults = globalSforce.queryAll(queryString)
                    Else
                        qResults = globalSforce.query(queryString)
                    End If

                    ' Progress counts Ids sent, so it reaches IDS_totalCount even when some Ids
                    ' have no children.
                    IDS_curCount += currentCount
                    ' A batch where no Id matched is skipped, and it adds nothing to the
                    ' dictionary.
                    If qResults.size > 0 Then
                        fillDataCounts = New fillObjectCounter
                        fillDataCounts.countField = "objcount"
                        fillDataCounts.objectField = SearchObjectReferenceField
                        fillDataCounts.idCounts = m_CountDictionary
                        fillDataCounts.qResults = qResults
                        ' Called directly rather than on a new thread, so each batch is fully
                        ' added before the next query.
                        fillDataCounts.fillDataSet()
                    End If
                Next
                IDS_Done = True
            Catch se As System.Web.Services.Protocols.SoapException
                IDS_Error = True
                IDS_ErrorMsg = se.Message
                DTGlobalLogFile.WriteSoapException(se, "Select")
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Select")
                IDS_Done = True
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Turns one page of aggregate rows into ObjectIdCount entries in the dictionary it is given.
    ''' The owner must set all four public fields before calling fillDataSet.
    ''' </summary>
    Public Class fillObjectCounter
        Public idCounts As ObjectIdCountDictionary
        Public qResults As QueryResult
        Public countField As String
        Public objectField As String

        Public Event Done()
        ''' <summary>
        ''' Owners poll this flag; it is set before Done is raised, so a handler reading it sees
        ''' True.
        ''' </summary>
        Public FillDone As Boolean = False

        Public Sub fillDataSet()
            Dim singleIdCount As ObjectIdCount
            Dim XElements() As XmlElement

            'Load the data
            For objectIndex As Integer = 0 To qResults.records.GetUpperBound(0)
                ' Each aggregate row arrives as loose XML elements in Any, one per selected column
                ' or alias.
                XElements = qResults.records(objectIndex).Any

                singleIdCount = New ObjectIdCount
                For i As Integer = 0 To XElements.Length - 1
                    LoadXData(singleIdCount, XElements(i), countField, objectField)
                Next
                ' One entry is added per aggregate row, keyed by the grouped reference value.
                idCounts.add(singleIdCount.id, singleIdCount)
            Next
            FillDone = True
            RaiseEvent Done()
        End Sub

        ''' <summary>
        ''' Matches element names to the configured field names without regard to case. An element
        ''' with empty text leaves that property unchanged.
        ''' </summary>
        Private Sub LoadXData(ByRef singleIDCount As ObjectIdCount, ByRef singleAny As Xml.XmlElement, ByVal countField As String, ByVal objectField As String)
            Dim dataKey As String = singleAny.LocalName.ToLower
            If dataKey = countField.ToLower Then
                If singleAny.InnerText.Length > 0 Then
                    ' The aggregate alias text becomes an integer, for example "12" becomes 12;
                    ' non-numeric text makes CInt throw out of fillDataSet before FillDone is set.
                    singleIDCount.count = CInt(singleAny.InnerText)
                End If
            ElseIf dataKey = objectField.ToLower Then
                If singleAny.InnerText.Length > 0 Then
                    singleIDCount.id = singleAny.InnerText
                End If
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Retrieves full records by Id in batches into a dataset table. API calls run on the worker
    ''' thread, and each batch's rows are written by its own fillDataSetContainerRetreive thread;
    ''' the last batch's fill raises Done.
    ''' </summary>
    Public Class RetreiveIntoDataSetX
        Private sThread As Thread

        ''' <summary>
        ''' Assigning this field directly skips the property setter, so IDS_totalCount is not
        ''' updated.
        ''' </summary>
        Public m_IDS_IDlist() As String
        Public IDS_InDataSet As DataSet
        Public IDS_inTable As String = ""
        Public IDS_saveTableName As String = "" 'Used to force dataset table name. Default: Use Table name.

        Public IDS_curCount As Integer = 0
        Public IDS_totalCount As Integer
        Public IDS_pullFields() As String
        Public IDS_Done As Boolean = False
        Public IDS_startTime As Date = Now
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_RetrieveMax As Integer = 1000
        ''' <summary>
        ''' When True, AcceptChanges runs after the last fill, so row states read Unchanged
        ''' afterwards.
        ''' </summary>
        Public IDS_AcceptDataSetChanges As Boolean = True
        ''' <summary>
        ''' Holds the caller's locale so it can be put back once the retrieve ends, whether it
        ''' succeeds or fails.
        ''' </summary>
        Private OriginalLocale As System.Globalization.CultureInfo

        Public WithEvents fillData As fillDataSetContainerRetreive
        Public Event Done()
        ''' <summary>
        ''' Collects Ids whose position in a retrieve result came back as Nothing.
        ''' </summary>
        Private m_NonDownloadedIds As New ArrayList

        ''' <summary>
        ''' Runs on the fill thread of the last batch. On success the dataset locale is put back
        ''' here, after the last fill.
        ''' </summary>
        Private Sub fillData_Done() Handles fillData.Done
            ' Locks the same dataset object the worker locks when it swaps the locale.
            SyncLock IDS_InDataSet
            If IDS_AcceptDataSetChanges = True Then
                IDS_InDataSet.AcceptChanges()
            End If

            IDS_InDataSet.Locale = OriginalLocale
            End SyncLock

            IDS_Done = True
            RaiseEvent Done()
        End Sub

        Public ReadOnly Property NonDownLoadedIDs() As ArrayList
            Get
                Return m_NonDownloadedIds
            End Get
        End Property

        ''' <summary>
        ''' Pairs results with inputs by index, so it relies on retrieve returning one slot per
        ''' requested Id in the same order. Any exception, such as one from a Nothing result array,
        ''' is swallowed, and the batch goes on.
        ''' </summary>
        Private Sub loadNonDownloadedIDs(ByRef returnData() As salesforce.Sforce.sObject, ByVal inputIDs() As String)
            Try
                For i As Integer = 0 To returnData.Length - 1
                    If IsNothing(returnData(i)) Then
                        m_NonDownloadedIds.Add(inputIDs(i))
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        Public Property IDS_IDlist() As String()
            Get
                Return m_IDS_IDlist
            End Get
            Set(ByVal value As String())
                IDS_totalCount = value.Length
                m_IDS_IDlist = value
            End Set
        End Property

        Public Sub SelectIntoDataSet()
            sThread = New Thread(AddressOf RetrieveIntoDataSet_sub)
            sThread.Name = "RetrieveIntoDataSet"
            sThread.Start()
        End Sub

        Public Sub killSelect()
            If Not IsNothing(sThread) Then
                If sThread.ThreadState = ThreadState.Running Then
                    sThread.Abort()
                End If
            End If
        End Sub

        Private Sub RetrieveIntoDataSet_sub()
            Dim returnData() As salesforce.Sforce.sObject
            Dim resultTable As DataTable
            Dim inStringArray() As String
            Dim currentCount As Integer
            Dim retrieveIntoName As String

            ' Records are always retrieved from the IDS_inTable object, but they are stored in the
            ' table named by IDS_saveTableName when that name is given.
            If IDS_saveTableName.Length > 0 Then
                retrieveIntoName = IDS_saveTableName
            Else
                retrieveIntoName = IDS_inTable
            End If
            SyncLock IDS_InDataSet
            OriginalLocale = IDS_InDataSet.Locale
            ' Swapped under the dataset lock. Each exit path puts OriginalLocale back: the last
            ' fill's Done handler on success, the catch blocks on error, and the empty-list
            ' branch.
            IDS_InDataSet.Locale = New System.Globalization.CultureInfo("en-US")
            End SyncLock
            IDS_Done = False
            resultTable = IDS_InDataSet.Tables.Item(retrieveIntoName)

            Try
                ' With no Ids, no fill is created and the Done event is never raised, so callers
                ' must also watch IDS_Done.
                If IDS_IDlist.Length = 0 Then
                    IDS_InDataSet.Locale = OriginalLocale
                    IDS_Done = True
                End If
                For CurrentRetrieveIndex As Integer = 0 To UBound(IDS_IDlist) Step IDS_RetrieveMax
                    currentCount = Math.Min(IDS_RetrieveMax, IDS_IDlist.Length - CurrentRetrieveIndex)
                    ReDim inStringArray(currentCount - 1)
                    Array.Copy(IDS_IDlist, CurrentRetrieveIndex, inStringArray, 0, currentCount)

                    ' One API call per batch: the field list joined with commas, the object name
                    ' and the batch of Ids.
                    returnData = globalSforce.retrieve(strArray2CSV(IDS_pullFields, ",", "", "", ""), IDS_inTable, inStringArray)
                    loadNonDownloadedIDs(returnData, inStringArray)

                    'Wait for fill to finish before starting another
                    Do While Not IsNothing(fillData) AndAlso fillData.currentFillDone = False
                        System.Threading.Thread.Sleep(50)
                    Loop

                    IDS_curCount += currentCount

                    'Prepare for next fill
                    fillData = New fillDataSetContainerRetreive
                    ' Every fill writes to the same table object, which is why the fills must not
                    ' overlap.
                    fillData.datTable = resultTable
                    fillData.PullFields = IDS_pullFields
                    fillData.qResults = returnData
                    ' Marks the last batch so its fill raises Done. With 2500 ids and 1000 per
                    ' batch, Length is 2500. At index 2000, 3000 >= 2500 is true; at 1000, 2000 >=
                    ' 2500 is false.
                    If CurrentRetrieveIndex + IDS_RetrieveMax >= IDS_IDlist.Length Then
                        fillData.sendDoneWhenFinished = True
                    End If

                    ' This thread moves on to the next batch's API call while this fill runs.
                    Dim fillSet As Thread = New Thread(AddressOf fillData.fillDataSet)
                    fillSet.Start()
                Next
            Catch se As System.Web.Services.Protocols.SoapException
                ' The error paths set IDS_Done but raise no Done event; a fill thread started for
                ' an earlier batch may still be writing.
                IDS_Error = True
                IDS_ErrorMsg = se.Message
                DTGlobalLogFile.WriteSoapException(se, "Retrieve")
                SyncLock IDS_InDataSet
                IDS_InDataSet.Locale = OriginalLocale
                End SyncLock
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Retrieve")
                SyncLock IDS_InDataSet
                IDS_InDataSet.Locale = OriginalLocale
                End SyncLock
                IDS_Done = True
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Updates rows already present in the table, matched by Id, with freshly retrieved field
    ''' values. Every row write happens on one thread, so no fill threads or waits are needed.
    ''' </summary>
    Public Class RetreiveIntoDataSetX_UpdateTableByID
        Private sThread As Thread

        Public m_IDS_IDlist() As String
        Public IDS_InDataSet As DataSet
        Public IDS_inTable As String = ""
        Public IDS_saveTableName As String = "" 'Used to force dataset table name. Default: Use Table name.

        Public IDS_curCount As Integer = 0
        Public IDS_totalCount As Integer
        Public IDS_pullFields() As String
        Public IDS_Done As Boolean = False
        Public IDS_startTime As Date = Now
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_RetrieveMax As Integer = 1000
        ''' <summary>
        ''' When True, SelectIntoDataSet runs the whole retrieve on the caller's thread and returns
        ''' only when it ends.
        ''' </summary>
        Public IDS_NotThreaded As Boolean = False
        Private OriginalLocale As System.Globalization.CultureInfo

        Public Event Done()
        Public Sub SelectIntoDataSet()
            If IDS_NotThreaded Then
                RetrieveIntoDataSet_sub()
            Else
                sThread = New Thread(AddressOf RetrieveIntoDataSet_sub)
                sThread.Name = "RetrieveIntoDataSet"
                sThread.Start()
            End If
        End Sub

        Public Sub SelectIntoDataSetSerial()
            ' Always runs on the caller's thread, whatever IDS_NotThreaded holds.
            RetrieveIntoDataSet_sub()
        End Sub

        Public Sub killSelect()
            sThread.Abort()
            ' Done is raised right after the abort, so listeners are released even though the
            ' worker never reaches its own Done.
            RaiseEvent Done()
        End Sub

        Public Property IDS_IDlist() As String()
            Get
                Return m_IDS_IDlist
            End Get
            Set(ByVal value As String())
                IDS_totalCount = value.Length
                m_IDS_IDlist = value
            End Set
        End Property

        Private Sub RetrieveIntoDataSet_sub()
            Dim returnRecord As salesforce.Sforce.sObject
            Dim XElements() As Xml.XmlElement
            Dim singleRow As DataRow
            Dim returnData() As salesforce.Sforce.sObject
            ' Running count of records written across all batches, starting at 1; IDS_curCount
            ' copies it after each record.
            Dim z As Integer = 1
            Dim i As Integer
            Dim resultTable As DataTable
            Dim inStringArray() As String
            Dim currentCount As Integer
            Dim retrieveIntoName As String

            If IDS_saveTableName.Length > 0 Then
                retrieveIntoName = IDS_saveTableName
            Else
                retrieveIntoName = IDS_inTable
            End If
            ' Unlike the other retrieve class, the locale is swapped without a lock; it is put
            ' back after the Try on every path.
            OriginalLocale = IDS_InDataSet.Locale
            IDS_InDataSet.Locale = New System.Globalization.CultureInfo("en-US")
            IDS_Done = False
            Try

                resultTable = IDS_InDataSet.Tables.Item(retrieveIntoName)
                For CurrentRetrieveIndex As Integer = 0 To UBound(IDS_IDlist) Step IDS_RetrieveMax
                    currentCount = Math.Min(IDS_RetrieveMax, IDS_IDlist.Length - CurrentRetrieveIndex)
                    ReDim inStringArray(currentCount - 1)
                    Array.Copy(IDS_IDlist, CurrentRetrieveIndex, inStringArray, 0, currentCount)

                    returnData = globalSforce.retrieve(strArray2CSV(IDS_pullFields, ",", "", "", ""), IDS_inTable, inStringArray)

                    For masterIndex As Integer = 0 To returnData.GetUpperBound(0)
                        returnRecord = returnData(masterIndex)
                        XElements = returnRecord.Any

                        ' Takes the first row whose Id matches. If no row matches, indexing the
                        ' empty result throws, the general handler catches it, and the rest of the
                        ' retrieve is abandoned.
                        singleRow = resultTable.Select("Id = '" & returnRecord.Id & "'")(0)
                        For i = 0 To XElements.Length - 1
                            ' Each returned element is written into the matched row, with nested
                            ' elements flattened by LoadXData.
                            LoadXData(singleRow, XElements(i), IDS_pullFields)
                        Next
                        IDS_curCount = z
                        z += 1
                    Next
                Next
            Catch se As System.Web.Services.Protocols.SoapException
                ' IDS_Done is set here, so the check after the Try does not raise Done a second
                ' time; Done fires exactly once per run.
                IDS_Error = True
                IDS_ErrorMsg = se.Message
                DTGlobalLogFile.WriteSoapException(se, "Retrieve")
                IDS_Done = True
                RaiseEvent Done()
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Retrieve")
                IDS_Done = True
                RaiseEvent Done()
            End Try

            IDS_InDataSet.Locale = OriginalLocale
            ' The success path raises Done here, after the locale is restored.
            If Not IDS_Done Then
                IDS_Done = True
                RaiseEvent Done()
            End If
        End Sub

        ''' <summary>
        ''' Flattens nested elements into dotted column names. An element with more than one child
        ''' is treated as a container: children from index 1 onward are recursed with the name plus
        ''' "." as prefix, and child 0 is never loaded. Example: element "Parent" with children a,
        ''' b, c writes b to "Parent.b" and c to "Parent.c", and deeper nesting gives
        ''' "Parent.Inner.x".
        ''' </summary>
        Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As Xml.XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "")
            Dim tVal As String
            Dim XNew As Xml.XmlElement

            If singleAny.ChildNodes.Count > 1 Then
                tVal = Prefix & singleAny.LocalName & "."
                For i As Integer = 1 To singleAny.ChildNodes.Count - 1
                    XNew = singleAny.ChildNodes.Item(i)
                    LoadXData(dRow, XNew, pullFields, tVal)
                Next
                Exit Sub
            End If
            ' Only names listed in pullFields are written; any other element is ignored.
            If InListArray(Prefix & singleAny.LocalName, pullFields, False) = True Then
                If singleAny.InnerText.Length > 0 Then
                    ' The text is assigned to the column, and the DataTable converts it to the
                    ' column's type, throwing if the conversion fails.
                    dRow.Item(Prefix & singleAny.LocalName) = singleAny.InnerText
                Else
                    ' Empty text becomes DBNull only when the column allows nulls; otherwise the
                    ' old value stays in the row.
                    If dRow.Table.Columns.Item(Prefix & singleAny.LocalName).AllowDBNull = True Then
                        dRow.Item(Prefix & singleAny.LocalName) = DBNull.Value
                    End If
                End If
            End If
        End Sub
    End Class


#End Region

End Class
