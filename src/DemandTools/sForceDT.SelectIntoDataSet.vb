' Runs Salesforce queries and retrieve calls on background threads and loads the returned records
' either into a DataSet table or into per-ID counts of filled fields. A caller sets the public
' fields and calls SelectIntoDataSet, which starts a worker thread and returns at once. The caller
' then polls the done flag, the progress counters and the error flag and message, or listens for
' Done where a class raises it. The two IN-list classes append an IN clause over slices of an ID
' list to a base SOQL string and page each query with queryMore; each record's XML field elements
' are walked recursively, nested elements give dotted column names, and only names in the
' pull-field list are kept. The completeness class retrieves IDs in batches and hands each batch
' to its own fill worker thread, starting the next worker only after the previous one finishes, so
' all workers write into one shared count dictionary in turn.
Imports VB = Microsoft.VisualBasic

Imports EvbeNia
Imports SolteRen
Imports BelvoZo
Imports System.Xml
Imports salesforce.Sforce
Imports VistaDB.OLEDB
Imports VistaDB.DDA
Imports VistaDB.Validation
Imports DataTableExport
Imports Ionic.Zip
Imports System.IO.Compression
Imports GoogleMeasurementProtocol
Imports System.Web.Services.Protocols


Partial Public Class sForceDT
    ''' <summary>
    ''' Restricts a base SOQL string to a list of IDs by appending an IN clause, splitting the list
    ''' into groups so that each generated query stays under a character budget, and adds every
    ''' returned row to a named table.
    ''' </summary>
    Public Class SelectINIntoDataSetX
        Private sThread As System.Threading.Thread
        Public IDS_InDataSet As DataSet
        Public IDS_inTable As String
        Public IDS_SqlString As String
        Public IDS_INField As String
        ''' <summary>
        ''' The setter reads Value.Length before storing, so it needs a non-null array, and it keeps
        ''' IDS_totalCount equal to the list length.
        ''' </summary>
        Public Property IDS_IDlist() As String()
            Get
                Return m_IDS_IDlist
            End Get
            Set(ByVal Value() As String)
                _IDS_totalCount = Value.Length()
                m_IDS_IDlist = Value
            End Set
        End Property
        ''' <summary>
        ''' Writing this public field directly bypasses the setter, so IDS_totalCount is not
        ''' updated.
        ''' </summary>
        Public m_IDS_IDlist() As String
        ''' <summary>
        ''' Holds the last ID index of the most recently finished group, not a count: with 5 IDs in
        ''' one group it ends at 4 while IDS_totalCount is 5.
        ''' </summary>
        Private _IDS_curCount As Integer = 0
        Public ReadOnly Property IDS_totalCount() As Integer
            Get
                Return _IDS_totalCount
            End Get
        End Property
        Private _IDS_totalCount As Integer = 0
        Public ReadOnly Property IDS_curCount() As Integer
            Get
                Return _IDS_curCount
            End Get
        End Property
        Public IDS_pullFields() As String
        Public IDS_Done As Boolean = False
        ''' <summary>
        ''' Set when the object is constructed, not when SelectIntoDataSet is called.
        ''' </summary>
        Public IDS_startTime As Date = Now()
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_QueryAll As Boolean = False
        Private OriginalLocale As Globalization.CultureInfo
        ''' <summary>
        ''' Wrapped around every ID in the IN list and counted twice per ID when the group sizes are
        ''' estimated.
        ''' </summary>
        Public IDS_QuoteChar As String = "'"
        ''' <summary>
        ''' Each call starts a new thread and keeps only the latest one in sThread; the caller must
        ''' poll IDS_Done to learn when the work has ended.
        ''' </summary>
        Public Sub SelectIntoDataSet()

            sThread = New System.Threading.Thread(AddressOf SelectIntoDataSet_sub)
            sThread.Name = "SelectIntoDataSet"
            sThread.Start()
        End Sub
        ''' <summary>
        ''' Needs SelectIntoDataSet to have run first, because sThread is Nothing until then. If the
        ''' abort lands inside the Try, the general handler records it as an error and sets
        ''' IDS_Done; ThreadAbortException is rethrown at the end of that handler, so the steps
        ''' after the Try do not run.
        ''' </summary>
        Public Sub killSelect()
            sThread.Abort()
        End Sub

        Private Sub SelectIntoDataSet_sub()
            Dim qr As QueryResult
            Dim sObj As sObject
            Dim Anies As XmlElement()
            Dim dRow As DataRow
            Dim outTable As DataTable
            Dim hasMore As Boolean = True
            Dim useSql As String = ""
            Dim INGroupLimits() As Integer
            Dim INgroupStart As Integer = 0
            ' The DataSet locale is switched to en-US while rows are loaded and put back after the
            ' Try, which also runs after a caught error.
            OriginalLocale = IDS_InDataSet.Locale()
            IDS_InDataSet.Locale = New System.Globalization.CultureInfo("en-US")
            _IDS_curCount = 0
            ' Character budget for the whole query text of one group.
            Dim targetSize As Integer = 10000
            ' Each returned value is the inclusive last index of one group; an empty ID list gives
            ' no groups, so no query is sent.
            INGroupLimits = getArrayLimitsForSoql(targetSize, IDS_SqlString, IDS_INField, IDS_IDlist(), Me.IDS_QuoteChar)
            IDS_Done = False
            Try

                outTable = Me.IDS_InDataSet.Tables(Me.IDS_inTable)
                'build query
                For Each currentParse As Integer In INGroupLimits
                    hasMore = True
                    useSql = IDS_SqlString
                    ' The check is a case-insensitive substring search, so any "where" after the
                    ' first character, even one inside a name or a literal, selects the AND form.
                    ' getArrayLimitsForSoql uses the same test, so the size estimate matches the
                    ' connector used here.
                    If useSql.ToLower.IndexOf("where") > 0 Then
                        ' The group's first and last index are passed so that only that slice of
                        ' the ID list is written into the clause.
                        useSql = useSql & " AND " & IDS_INField & " IN (" & util.strArray2CSV(IDS_IDlist, ",", IDS_QuoteChar, INgroupStart, currentParse, True) & ")"
                    Else
                        useSql = useSql & " WHERE " & IDS_INField & " IN (" & util.strArray2CSV(IDS_IDlist, ",", IDS_QuoteChar, INgroupStart, currentParse, True) & ")"
                    End If
                    ' queryAll, unlike query, also returns deleted and archived records.
                    If IDS_QueryAll Then
                        qr = globalSforce.queryAll(useSql)
                    Else
                        qr = globalSforce.query(useSql)
                    End If
                    ' A result with no rows skips the paging loop, so its records array is never
                    ' read.
                    If qr.size = 0 Then
                        hasMore = False
                    End If
                    ' Each pass loads the current batch, then either stops on done or fetches the
                    ' next batch through the query locator.
                    While hasMore
                        Dim i As Integer
                        For i = 0 To qr.records.GetUpperBound(0)
                            sObj = qr.records(i)
                            ' Any holds the record's field elements; each top-level element is
                            ' handed to LoadXData, which fills only the pull-field columns.
                            Anies = sObj.Any
                            dRow = outTable.NewRow
                            Dim anidx As Integer
                            For anidx = 0 To Anies.Length() - 1
                                LoadXData(dRow, Anies(anidx), Me.IDS_pullFields)
                            Next
                            ' The table must have an "id" column; the record Id is written after
                            ' the fields and overwrites any value LoadXData put there.
                            dRow("id") = sObj.Id
                            outTable.Rows.Add(dRow)
                        Next
                        If qr.done Then
                            hasMore = False
                        Else
                            qr = globalSforce.queryMore(qr.queryLocator)
                        End If
                    End While
                    ' Progress moves only after every page of the group has been loaded.
                    _IDS_curCount = currentParse
                    INgroupStart = currentParse + 1
                Next

            Catch ex As System.Web.Services.Protocols.SoapException
                ' Rows added before the failure stay in the table; the failing group and any later
                ' groups are not loaded.
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteSoapException(ex, "Select")
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Select")
                IDS_Done = True
            End Try
            Me.IDS_InDataSet.Locale = OriginalLocale
            IDS_Done = True
        End Sub
        ''' <summary>
        ''' Packs IDs greedily. It starts from the base size (query, connector, field, " IN (" and
        ''' ")") and adds each escaped ID plus two quotes and a comma. When adding an ID would reach
        ''' targetSize, that ID's index is recorded as a limit and the running size restarts from
        ''' the base plus that ID. Example with base 50, target 100 and four 18-character IDs
        ''' without quotes, quote length 1: 70 then 91 fit (totals 71, 92), the third gives 112, so
        ''' 2 is recorded and the total resets to 71; the fourth fits, and the final step appends 3,
        ''' giving {2, 3}.
        ''' </summary>
        Private Function getArrayLimitsForSoql(ByVal targetSize As Integer, ByVal baseSoql As String, ByVal inputField As String, ByVal idList() As String, ByVal quoteChar As String) As Integer()
            Dim thisSize As Integer = 0
            Dim baseSize As Integer
            Dim otidx As Integer
            Dim quoteSize As Integer
            Dim delimiterSize As Integer = 1
            Dim outArray() As Integer = Nothing
            Dim outCount As Integer = 0
            Dim charLimitWithEndChar As Integer
            quoteSize = quoteChar.Length()
            'determine current size
            If baseSoql.ToLower.IndexOf("where") > 0 Then
                baseSize = baseSoql.Length + " AND ".Length + inputField.Length + " IN (".Length + ")".Length
            Else
                baseSize = baseSoql.Length + " WHERE ".Length + inputField.Length + " IN (".Length + ")".Length
            End If
            thisSize = baseSize
            For otidx = 0 To idList.Length - 1
                ' The end check counts both quotes but not the trailing comma, since the last ID
                ' in a list has none.
                charLimitWithEndChar = thisSize + util.escapeSingleQuotes(idList(otidx), False).Length + quoteSize + quoteSize
                If charLimitWithEndChar >= targetSize Then
                    ReDim Preserve outArray(outCount)
                    outArray(outCount) = otidx
                    outCount = outCount + 1
                    thisSize = baseSize + idList(otidx).Length + quoteSize + quoteSize + delimiterSize
                Else
                    thisSize = thisSize + util.escapeSingleQuotes(idList(otidx), False).Length + quoteSize + quoteSize + delimiterSize
                End If
            Next
            'always put the last thing in
            If IsNothing(outArray) Then
                If idList.Length = 0 Then Return New Integer() {}
                ReDim outArray(0)
                outArray(0) = idList.Length - 1
                Return outArray
            Else
                ' The last index is appended only when it is not already a limit, so the final
                ' group is never empty.
                If outArray(UBound(outArray)) < idList.Length - 1 Then
                    ReDim Preserve outArray(outCount)
                    outArray(outCount) = idList.Length - 1
                End If
                Return outArray
            End If
        End Function

        ''' <summary>
        ''' An element with more than one child node is treated as a nested object: its name plus
        ''' "." is added to the prefix and its children from index 1 are visited, skipping child 0.
        ''' For example, Account containing Name gives the column "Account.Name". An element with
        ''' zero or one child, such as a plain field whose only child is its text, is a value. It is
        ''' written only when its dotted name is in pullFields and its text is non-empty; the table
        ''' must have a column of that exact name, and empty text leaves the column at its default.
        ''' </summary>
        Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "")
            Dim XidX As Integer
            If singleAny.ChildNodes.Count > 1 Then
                Prefix = Prefix & singleAny.LocalName & "."
                For XidX = 1 To singleAny.ChildNodes.Count - 1
                    LoadXData(dRow, singleAny.ChildNodes.Item(XidX), pullFields, Prefix)
                Next
            Else
                If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
                    If singleAny.InnerText.Length > 0 Then
                        dRow(Prefix & singleAny.LocalName) = singleAny.InnerText
                    End If
                End If
            End If
        End Sub


    End Class
    ''' <summary>
    ''' Same flow as SelectINIntoDataSetX, but it splits the ID list into fixed batches of IdsInMax
    ''' IDs instead of using a character budget, and always quotes IDs with single quotes.
    ''' </summary>
    Public Class SelectINIntoDataSetXNew
        Private _sThread As System.Threading.Thread
        Public IdsInDataSet As DataSet

        Public IdsInTable As String
        Public IdsSqlString As String

        Public IdsInField As String
        Public Property IDS_IDlist() As String()
            Get
                Return MIdsIDlist
            End Get
            Set
                ' Reads Value.Length first, so the value must not be Nothing; IdsTotalCount is
                ' also a public field and can be overwritten directly.
                IdsTotalCount = Value.Length()
                MIdsIDlist = Value
            End Set
        End Property
        Public MIdsIDlist As String()
        ''' <summary>
        ''' Must be positive, since it is the loop step and the batch length.
        ''' </summary>
        Public IdsInMax As Integer = 400
        Public IdsCurCount As Integer
        Public IdsTotalCount As Integer
        Public IdsPullFields As String()
        Public IdsDone As Boolean = False
        Public IdsStartTime As Date = Now()
        Public IdsErrorMsg As String = ""
        Public IdsError As Boolean = False
        Public IdsQueryAll As Boolean = False
        Private _originalLocale As Globalization.CultureInfo
        Public Sub SelectIntoDataSet()

            _sThread = New System.Threading.Thread(AddressOf SelectIntoDataSet_sub)
            _sThread.Name = "SelectIntoDataSet"
            _sThread.Start()
        End Sub
        Public Sub killSelect()
            _sThread.Abort()
        End Sub

        Private Sub SelectIntoDataSet_sub()
            Dim qr As QueryResult
            Dim sObj As sObject
            Dim Anies As XmlElement()
            Dim dRow As DataRow
            Dim outTable As DataTable
            Dim hasMore As Boolean = True
            Dim useSql As String = ""

            _originalLocale = IdsInDataSet.Locale()
            IdsInDataSet.Locale = New System.Globalization.CultureInfo("en-US")

            IdsDone = False
            Try

                outTable = IdsInDataSet.Tables(IdsInTable)
                Dim subset As String()
                Dim subsetLength As Integer
                ' Example with 1000 IDs and a step of 400: i takes 0, 400 and 800 with batch
                ' lengths 400, 400 and 200. An empty list has UBound -1, so no query runs.
                For i As Integer = 0 To UBound(IDS_IDlist()) Step IdsInMax
                    hasMore = True
                    subsetLength = Math.Min(IdsInMax, IDS_IDlist.Length - i)
                    ReDim subset(subsetLength - 1)
                    ' The batch is copied into its own array because the CSV helper is given the
                    ' whole array it should list.
                    Array.Copy(IDS_IDlist(), i, subset, 0, subsetLength)

                    'build query
                    useSql = IdsSqlString
                    If useSql.ToLower.IndexOf("where") > 0 Then
                        useSql = useSql & " AND " & IdsInField & " IN (" & util.strArray2CSV(subset, ",", "'", "", "") & ")"
                    Else
                        useSql = useSql & " WHERE " & IdsInField & " IN (" & util.strArray2CSV(subset, ",", "'", "", "") & ")"
                    End If
                    If IdsQueryAll Then
                        qr = globalSforce.queryAll(useSql)
                    Else
                        qr = globalSforce.query(useSql)
                    End If
                    ' Holds the start index of the batch whose query just returned, set before its
                    ' rows are loaded; with 1000 IDs it ends at 800.
                    IdsCurCount = i
                    If qr.size = 0 Then
                        hasMore = False
                    End If
                    While hasMore
                        Dim j As Integer
                        For j = 0 To qr.records.GetUpperBound(0)
                            sObj = qr.records(j)
                            Anies = sObj.Any
                            dRow = outTable.NewRow
                            Dim anidx As Integer
                            For anidx = 0 To Anies.Length() - 1
                                LoadXData(dRow, Anies(anidx), IdsPullFields)
                            Next
                            dRow("id") = sObj.Id
                            outTable.Rows.Add(dRow)
                        Next
                        If qr.done Then
                            hasMore = False
                        Else
                            qr = globalSforce.queryMore(qr.queryLocator)
                        End If
                    End While
                Next

            Catch ex As SoapException
                IdsError = True
                IdsErrorMsg = ex.Message
                DTGlobalLogFile.WriteSoapException(ex, "Select")
                IdsDone = True
            Catch ex As Exception
                IdsError = True
                IdsErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Select")
                IdsDone = True
            End Try
            ' Runs after normal completion and after a caught error, so the caller's locale is
            ' restored in both cases.
            IdsInDataSet.Locale = _originalLocale
            IdsDone = True
        End Sub

        Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "")
            Dim xidX As Integer
            If singleAny.ChildNodes.Count > 1 Then
                Prefix = Prefix & singleAny.LocalName & "."
                For xidX = 1 To singleAny.ChildNodes.Count - 1
                    LoadXData(dRow, singleAny.ChildNodes.Item(xidX), pullFields, Prefix)
                Next
            Else
                If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
                    If singleAny.InnerText.Length > 0 Then
                        dRow(Prefix & singleAny.LocalName) = singleAny.InnerText
                    End If
                End If
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Retrieves the pull fields of IDS_CheckObject for each ID in batches of IDS_RetrieveMax. Each
    ''' batch is counted on a separate fill thread, so the next retrieve call overlaps the counting
    ''' of the previous batch. The Done event follows the last batch's fill.
    ''' </summary>
    Public Class RetreiveObjectCompleteness

        Private sThread As System.Threading.Thread

        Private m_IDS_IDlist() As String
        Public IDS_CheckObject As String = ""
        ''' <summary>
        ''' Number of IDs already retrieved and handed to a fill worker; it is updated only after
        ''' the previous worker has finished.
        ''' </summary>
        Public IDS_curCount As Integer = 0
        Public IDS_totalCount As Integer
        Public IDS_pullFields() As String
        Public IDS_Done As Boolean = False
        Public IDS_startTime As Date = Now()
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_RetrieveMax As Integer = 1000
        ''' <summary>
        ''' Declared WithEvents, so each new worker assigned here has its Done event wired to
        ''' fillData_Done; only the last batch's worker raises it.
        ''' </summary>
        Public WithEvents fillData As fillHashCompletenessRetreive
        ''' <summary>
        ''' Shared by every fill worker. Workers run one at a time because a new one starts only
        ''' after the previous one reports currentFillDone.
        ''' </summary>
        Private m_CountDictionary As New ObjectIdCountDictionary
        Public Event Done()
        Public ReadOnly Property CountDictionary() As ObjectIdCountDictionary
            Get
                Return m_CountDictionary
            End Get
        End Property
        ''' <summary>
        ''' Returns the delegate behind the Done event, which VB names DoneEvent; it is Nothing
        ''' while no handler is attached.
        ''' </summary>
        Public ReadOnly Property DoneEventProperty() As DoneEventHandler
            Get
                Return DoneEvent
            End Get
        End Property
        Public Property IDS_IDlist() As String()
            Get
                Return m_IDS_IDlist
            End Get
            Set(ByVal Value() As String)
                IDS_totalCount = Value.Length()
                m_IDS_IDlist = Value
            End Set
        End Property

        Public Sub SelectIntoDataSet()
            sThread = New System.Threading.Thread(AddressOf RetrieveIntoDataSet_sub)
            sThread.Name = "RetrieveIntoDataSet"
            sThread.Start()
        End Sub
        ''' <summary>
        ''' Only the retrieve thread is stopped; a fill thread already started keeps writing into
        ''' CountDictionary and may still raise Done.
        ''' </summary>
        Public Sub killSelect()
            If Not IsNothing(sThread) Then
                ' A thread sleeping in the 50 ms wait reports WaitSleepJoin, not Running, so any
                ' live thread is aborted.
                If sThread.IsAlive Then
                    sThread.Abort()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Runs on the fill worker's thread, because the event is raised there, so listeners to
        ''' this class's Done are called on that thread too.
        ''' </summary>
        Private Sub fillData_Done() Handles fillData.Done
            Application.DoEvents()
            IDS_Done = True
            RaiseEvent Done()
        End Sub

        ''' <summary>
        ''' On success, IDS_Done is set only through fillData_Done after the last batch; this method
        ''' itself sets it only for an empty list or a caught error.
        ''' </summary>
        Private Sub RetrieveIntoDataSet_sub()
            Dim Retrieved As sObject()

            IDS_Done = False
            Try
                ' An empty list sets IDS_Done without raising Done, and the loop below does not
                ' run; an unset list throws here, and the general handler reports it.
                If Me.IDS_IDlist.Length() = 0 Then
                    IDS_Done = True
                End If
                Dim i As Integer
                For i = 0 To UBound(Me.IDS_IDlist) Step IDS_RetrieveMax

                    Dim subset As String()
                    Dim subsetLength As Integer
                    subsetLength = Math.Min(IDS_RetrieveMax, IDS_IDlist.Length - i)
                    ReDim subset(subsetLength - 1)
                    Array.Copy(IDS_IDlist(), i, subset, 0, subsetLength)
                    ' Sends the pull fields as one comma-separated string; entries that come back
                    ' as Nothing are skipped by the fill worker.
                    Retrieved = globalSforce.retrieve(util.strArray2CSV(Me.IDS_pullFields, ",", "", "", ""), Me.IDS_CheckObject, subset)

                    ' before anything wait for the fill data class to be ready
                    While Not IsNothing(fillData) AndAlso Not fillData.currentFillDone
                        System.Threading.Thread.Sleep(50)
                    End While


                    IDS_curCount += subsetLength

                    fillData = New fillHashCompletenessRetreive
                    fillData.idCounts = Me.m_CountDictionary
                    fillData.PullFields = IDS_pullFields
                    fillData.qResults = Retrieved
                    ' Marks the last batch. With 2500 IDs and a maximum of 1000, i is 0, 1000 and
                    ' 2000, and only 2000 + 1000 > 2499 holds; with exactly 2000 IDs, i = 1000
                    ' gives 2000 > 1999.
                    If i + IDS_RetrieveMax > UBound(Me.IDS_IDlist) Then
                        fillData.sendDoneWhenFinished = True
                    End If
                    ' The worker is started and the loop goes straight on to the next retrieve, so
                    ' counting and retrieving overlap.
                    Dim fillThread As New Threading.Thread(AddressOf fillData.fillDataSet)
                    fillThread.Start()
                Next

            Catch ex As SoapException
                ' A failed retrieve stops later batches, but a fill worker already running may
                ' still finish and raise Done.
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteSoapException(ex, "Retrieve")
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Retrieve")
                IDS_Done = True
            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Turns one batch of retrieved records into one count per record ID of how many pull fields
    ''' hold a non-empty value.
    ''' </summary>
    Public Class fillHashCompletenessRetreive

        Public idCounts As ObjectIdCountDictionary

        Public qResults As sObject()
        Public PullFields() As String
        Public sendDoneWhenFinished As Boolean = False
        ''' <summary>
        ''' Set at the end of every run, while fillDataDone is set only by the run flagged to send
        ''' Done.
        ''' </summary>
        Public currentFillDone As Boolean = False
        Public Event Done()
        Public fillDataDone As Boolean = False
        ''' <summary>
        ''' Gives each non-null record a fresh ObjectIdCount, passes its field elements through
        ''' LoadXData and adds the count under the record Id.
        ''' </summary>
        Public Sub fillDataSet()
            Dim Xid As Integer
            Dim tmpSob As sObject
            Dim tmpXNodes() As XmlElement

            For Xid = 0 To qResults.GetUpperBound(0)
                tmpSob = qResults(Xid)
                If Not IsNothing(tmpSob) Then
                    tmpXNodes = tmpSob.Any
                    Dim K As New ObjectIdCount
                    Dim anidx As Integer
                    For anidx = 0 To tmpXNodes.Length() - 1
                        LoadXData(K, tmpXNodes(anidx), PullFields)
                    Next
                    idCounts.add(tmpSob.Id, K)
                End If
            Next
            ' Set before the event is raised, so the retrieve thread waiting on this flag can
            ' start the next worker.
            currentFillDone = True
            If sendDoneWhenFinished Then
                fillDataDone = True
                RaiseEvent Done()
            End If
        End Sub

        ''' <summary>
        ''' Walks elements the same way as the DataSet loaders but calls IncrementCount instead of
        ''' writing a value. With pull fields Name and Account.Name, a record with a Name but an
        ''' empty Account.Name gives one increment.
        ''' </summary>
        Private Sub LoadXData(ByRef singleIdCount As ObjectIdCount, ByRef singleAny As XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "")
            Dim XidX As Integer
            If singleAny.ChildNodes.Count > 1 Then
                Prefix = Prefix & singleAny.LocalName & "."
                For XidX = 1 To singleAny.ChildNodes.Count - 1
                    LoadXData(singleIdCount, singleAny.ChildNodes.Item(XidX), pullFields, Prefix)
                Next
            Else
                If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
                    If singleAny.InnerText.Length > 0 Then
                        singleIdCount.IncrementCount()
                    End If
                End If
            End If
        End Sub
    End Class
    Partial Public Class SelectIntoDataSetX
        Inherits sForceDT

        ''' <summary>
        ''' These fields configure one run: the target DataSet and table, the query text and the
        ''' columns to fill, while the two counters report progress.
        ''' </summary>
        Private sThread As System.Threading.Thread
        Public IDS_InDataSet As DataSet
        Public IDS_inTable As String
        Public IDS_SqlString As String
        Public IDS_curCount As Integer
        Public IDS_totalCount As Integer
        Public IDS_pullFields() As String

        Public Event Done As DoneEventHandler
        Public Sub SelectIntoDataSet()

            sThread = New System.Threading.Thread(AddressOf SelectIntoDataSet_sub)
            sThread.Name = "SelectIntoDataSet"
            sThread.Start()
        End Sub
        Public Sub killSelect()
            sThread.Abort()
        End Sub

        ''' <summary>
        ''' Runs one query and pipelines the pages. Each round loads the current page on one task
        ''' while another task fetches the next page, then waits for both before going on.
        ''' </summary>
        Public Sub SelectIntoDataSet_sub()
            Dim oCount As QueryResult
            Dim doCont As Boolean = True

            IDS_InDataSet.Locale = New System.Globalization.CultureInfo("en-US")
            Dim seSql As String
            ' With globalUseOrgControl set, the query text is passed through
            ' sfUtility.addRecordTypeLimit before it is logged and sent.
            If globalUseOrgControl Then
                seSql = sfUtility.addRecordTypeLimit(IDS_SqlString)
            Else
                seSql = IDS_SqlString
            End If
            DTGlobalDumpFile.WriteSingleLine("Select into dataset: " & seSql)

            IDS_Done = False
            Try
                If Me.IDS_QueryAll Then
                    oCount = globalSforce.queryAll(seSql)
                Else
                    oCount = globalSforce.query(seSql)
                End If

                ' size is the total number of matching records reported with the first result, not
                ' the number in that first batch.
                Me.IDS_totalCount = oCount.size()
                If IDS_totalCount <= 0 Then
                    doCont = False
                    IDS_Done = True
                    ' Returning from inside the Try skips the final assignment, so IDS_Done is set
                    ' here first.
                    Return
                End If
                While doCont
                    Dim tasks As New List(Of Threading.Tasks.Task)

                    ' add the data to the table while keeping tack of the progress
                    Dim dtThread As Threading.Tasks.Task
                    ' The lambda captures the variable oCount, not its value; oCount is reassigned
                    ' only after WaitAll, so each task reads the page of its own round.
                    dtThread = Threading.Tasks.Task.Factory.StartNew(Sub() useOcountData(oCount))
                    tasks.Add(dtThread)
                    ' track the size
                    If Not IsNothing(oCount.records) Then
                        ' Progress counts records handed to the fill task, so it moves ahead
                        ' before those rows are actually in the table.
                        IDS_curCount += oCount.records.GetLength(0)
                    End If

                    ' get the next set of data
                    Dim gmdThread As Threading.Tasks.Task(Of QueryResult)
                    ' When this page is the last one, no fetch task is made and the loop ends
                    ' after this round's fill.
                    If Not oCount.done Then
                        gmdThread = Threading.Tasks.Task(Of QueryResult).Factory.StartNew(Function() getMoreData(oCount.queryLocator))
                        tasks.Add(gmdThread)
                    Else
                        doCont = False
                        gmdThread = Nothing
                    End If
                    ' A failure in either task surfaces here as an AggregateException, which the
                    ' general handler records with the aggregate's message.
                    Threading.Tasks.Task.WaitAll(tasks.ToArray)
                    ' set up for the next round through
                    If Not IsNothing(gmdThread) Then
                        oCount = gmdThread.Result
                    End If
                End While
            Catch ex As SoapException
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteSoapException(ex, "Select")
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Select")
                IDS_Done = True
            End Try
            IDS_Done = True
        End Sub
        Private Function getMoreData(ByRef qLocator As String) As QueryResult
            Return globalSforce.queryMore(qLocator)
        End Function
        ''' <summary>
        ''' Hands one page to FillDataSet together with the target table, the pull fields and this
        ''' object's export settings.
        ''' </summary>
        Private Sub useOcountData(ByVal qResult As QueryResult)
            FillDataSet(qResult, IDS_InDataSet.Tables(IDS_inTable), IDS_pullFields, IDS_ExportField, IDS_ExportFileNameField, IDS_ExportDirectory, IDS_ExtensionField)
        End Sub


    End Class
End Class
