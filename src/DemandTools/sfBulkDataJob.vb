' Drives one asynchronous Salesforce bulk API job over HTTP. It creates, closes or aborts the job,
' posts CSV or query batches, polls batch status on a timer, and then pulls batch results into CSV
' files, an Access database through DAO, or a VistaDB table. Every request URL is built from
' ServerInstance, BulkApiVersion and the current job id, and each request carries the SessionId
' header. GetXMLData and PostXmlData wrap the XML calls in retry loops. Batches posted through the
' stream or file methods are recorded with their sent record counts, and the result builders later
' use those counts to pad results so sent rows and result rows line up in CheckFailSuccessRecords.
' Most failures are logged and recorded in the shared Success flag rather than thrown.
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.IO.Compression
Imports System.Xml
Imports Microsoft.Office.Interop.Access.Dao
Imports VistaDB.DDA
Imports VistaDB
Imports DataStreams.Csv
''' <summary>
''' Instance state is shared between the caller's thread and the timer: the Elapsed handler of a
''' System.Timers.Timer without a synchronizing object runs on a thread-pool thread. That handler
''' writes Success, currentBatchStatus and the cached batch list through BatchDetailsList.
''' </summary>
Public Class sfBulkDataJob
    Private _mSessionId As String = String.Empty
    Private _mServerInstance As String = String.Empty

    ''' <summary>
    ''' Starts as an empty JobInfo. CreateJob, CloseJob, AbortJob and JobDetails each replace it
    ''' with the parsed server reply, so its id, state and other fields always reflect the last
    ''' reply that was read.
    ''' </summary>
    Private _mCurrentJob As New SfdcBulkDataObj.JobInfo
    ''' <summary>
    ''' Stays Nothing until StartBatchTimer creates it. BatchesFinished and BatchDetailsList set its
    ''' Enabled property, so they expect StartBatchTimer to have run first. AbortJob checks it for
    ''' Nothing before touching it.
    ''' </summary>
    Friend WithEvents BatchTimer As System.Timers.Timer
    ''' <summary>
    ''' Raised from the timer thread by ObjectTimerTick, once BatchesFinished reports true.
    ''' </summary>
    Public Event BatchesDone()
    ''' <summary>
    ''' Shared outcome flag for the whole job. It starts True and StartBatchTimer resets it to True;
    ''' the failure paths in polling, job creation, result building and table loading set it to
    ''' False. No other code here sets it back to True.
    ''' </summary>
    Public Success As Boolean = True
    Public BatchCheckErrorCount As Integer = 0
    ''' <summary>
    ''' Holds the message of the latest failed POST attempt from either PostXmlData overload. A
    ''' later successful post does not clear it.
    ''' </summary>
    Public BulkError As String = ""
    ''' <summary>
    ''' The loaders check this between records and between result parts. Setting it mid-load stops
    ''' after the current record, and rows already written or inserted stay where they are.
    ''' </summary>
    Private _mAbortTableLoad As Boolean = False
    ''' <summary>
    ''' Upper bound on POST tries per PostXmlData call. With 0, no request is made at all and
    ''' PostXmlData returns Nothing.
    ''' </summary>
    Private _mMaxPostAttempts As Integer = 10
    ''' <summary>
    ''' Upper bound on tries in GetXMLData and in the per-part download loops. With 0, GetXMLData
    ''' returns an empty string and the loaders treat the first part as a failed download.
    ''' </summary>
    Private _mMaxGetAttempts As Integer = 10
    ''' <summary>
    ''' Cache filled on the first read of BulkResults and kept for the life of the instance.
    ''' </summary>
    Private _mBulkResults As DtBulkResults = Nothing
    ''' <summary>
    ''' Set by ObjectTimerTick after BatchesDone has been raised, and by AbortJob only after its
    ''' abort post and parse succeed.
    ''' </summary>
    Private _mBulkDone As Boolean = False
    ''' <summary>
    ''' Reset to the current time by StartBatchTimer when polling begins.
    ''' </summary>
    Public BulkTimeStart As DateTime = Now()
    ''' <summary>
    ''' One entry per batch recorded by AddBatchId, in posting order, each pairing the batch id with
    ''' the number of records sent. The request and result file builders walk it in this order, so
    ''' it fixes the row order of their output.
    ''' </summary>
    Private _mCurrentBatchIds() As SentBatchCount = Nothing
    ''' <summary>
    ''' Number of filled slots in _mCurrentBatchIds, which is also the index the next AddBatchId
    ''' writes to.
    ''' </summary>
    Private _mBatchIdCount As Integer = 0
    ''' <summary>
    ''' Polling period in milliseconds. Because the timer is one-shot and restarted at the end of
    ''' each tick, 3000 means three seconds between the end of one status check and the start of the
    ''' next.
    ''' </summary>
    Private _batchTimerinterval As Integer = 3000

    ''' <summary>
    ''' Holds the batch list once a poll found no batch Queued or InProgress. While it is set,
    ''' BatchDetailsList returns it without making a request and BatchesFinished reports True.
    ''' </summary>
    Private _batchDetailsFinalValue As [Object] = Nothing
    ''' <summary>
    ''' Progress text rewritten on every status poll. It shows the completed-over-total count while
    ''' waiting, then "Job Completed" or "Error".
    ''' </summary>
    Public currentBatchStatus As String = ""


    ''' <summary>
    ''' Grows the array by exactly one slot per call with ReDim Preserve, which copies it each time.
    ''' After three calls BatchIdCount is 3 and the entries sit at indices 0 to 2. A duplicate id is
    ''' stored a second time and is then processed twice by the file builders.
    ''' </summary>
    Public Sub AddBatchId(ByVal newBatchId As String, ByVal sentRecords As Integer)
        Dim thisBatch As New SentBatchCount(newBatchId, sentRecords)
        ReDim Preserve _mCurrentBatchIds(_mBatchIdCount)
        _mCurrentBatchIds(_mBatchIdCount) = thisBatch
        _mBatchIdCount += 1

    End Sub

    ''' <summary>
    ''' The setter swaps the array without touching BatchIdCount. The next AddBatchId therefore
    ''' writes at index BatchIdCount and resizes the new array to BatchIdCount plus one elements,
    ''' keeping or dropping entries to fit.
    ''' </summary>
    Public Property CurrentBatchIds() As SentBatchCount()
        Get
            Return _mCurrentBatchIds
        End Get
        Set(ByVal Value As SentBatchCount())
            _mCurrentBatchIds = Value
        End Set
    End Property

    Public ReadOnly Property BatchIdCount() As Integer
        Get
            Return _mBatchIdCount
        End Get
    End Property

    Public ReadOnly Property BulkDone() As Boolean
        Get
            Return _mBulkDone
        End Get
    End Property

    ''' <summary>
    ''' Forms the host part of every request URL. When empty, it is filled on read from
    ''' DTGlobalPrims.MetaInstance, so assigning an empty string makes the next read fall back to
    ''' the global value again.
    ''' </summary>
    Public Property ServerInstance() As String
        Get
            If _mServerInstance.Length = 0 Then
                _mServerInstance = DTGlobalPrims.MetaInstance
            End If
            Return _mServerInstance
        End Get
        Set(ByVal Value As String)
            _mServerInstance = Value
        End Set
    End Property
    ''' <summary>
    ''' Sent as the X-SFDC-Session header on every request. An empty value is replaced on read by
    ''' DTGlobalPrims.MetaDataSessionID, so a caller can only override the global session with a
    ''' non-empty one.
    ''' </summary>
    Public Property SessionId() As String
        Get
            If _mSessionId.Length = 0 Then
                _mSessionId = DTGlobalPrims.MetaDataSessionID
            End If
            Return _mSessionId
        End Get
        Set(ByVal Value As String)
            _mSessionId = Value
        End Set
    End Property
    ''' <summary>
    ''' Compares the lowercased name of the job's content type enum value. Any name beginning with
    ''' "zip" counts, regardless of what follows it.
    ''' </summary>
    Public ReadOnly Property ZippedData() As Boolean
        Get
            If _mCurrentJob.contentType.ToString.ToLower.StartsWith("zip") Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Tests only the suffix, so a zip content type whose name ends in "xml" makes both ZippedData
    ''' and XmlData true. batchQueryResultsToFile uses this flag to decide whether to drop repeated
    ''' header lines.
    ''' </summary>
    Public ReadOnly Property XmlData() As Boolean
        Get
            If _mCurrentJob.contentType.ToString.ToLower.EndsWith("xml") Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Callers fill the job's fields here before CreateJob, which posts its Xml and then overwrites
    ''' the whole object with the server's reply.
    ''' </summary>
    Public Property CurrentJob() As SfdcBulkDataObj.JobInfo
        Get
            Return _mCurrentJob
        End Get
        Set(ByVal Value As SfdcBulkDataObj.JobInfo)
            _mCurrentJob = Value
        End Set
    End Property

    ''' <summary>
    ''' Every read issues a GET for the job and replaces _mCurrentJob with the parsed reply, so any
    ''' local edits not yet sent are lost. If GetXMLData uses up its attempts, FromXml receives an
    ''' empty string.
    ''' </summary>
    Public ReadOnly Property JobDetails() As SfdcBulkDataObj.JobInfo
        Get
            Dim statusUrl As String = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id

            _mCurrentJob = SfdcBulkDataObj.JobInfo.FromXml(GetXMLData(statusUrl))
            Return _mCurrentJob
        End Get
    End Property

    ''' <summary>
    ''' Each read calls BatchDetailsList, which polls the server until the final list is cached. A
    ''' failed poll returns Nothing, which here stops the timer, sets Success to False and reports
    ''' the job as finished, so a single poll error ends polling for good.
    ''' </summary>
    Public ReadOnly Property BatchesFinished() As Boolean
        Get
            If IsNothing(BatchDetailsList) Then
                BatchTimer.Enabled = False
                Success = False
                Return True
            ElseIf Not IsNothing(_batchDetailsFinalValue) Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Default property, so Me(batchId) looks up a batch by exact, case-sensitive id match and
    ''' yields Nothing for an unknown id. Each call goes through BatchDetailsList, which costs one
    ''' request unless the final list is already cached.
    ''' </summary>
    Default Public ReadOnly Property SingleBatchDetail(ByVal batchId As String) As SfdcBulkDataObj.BatchInfo
        Get
            Dim thisBatchInfo As SfdcBulkDataObj.BatchInfo
            For Each thisBatchInfo In BatchDetailsList.batchInfo
                If thisBatchInfo.id.Equals(batchId) Then
                    Return thisBatchInfo
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Fetches the job's batch list and tallies the states. Queued and InProgress count as pending,
    ''' Failed is logged and counted, and every other state counts as completed. The list is cached
    ''' only once nothing is pending, so until then every read is a new request.
    ''' </summary>
    Public ReadOnly Property BatchDetailsList() As SfdcBulkDataObj.BatchInfoList
        Get
            Dim queuedCount As Integer = 0
            Dim failedCount As Integer = 0
            Dim completedCount As Integer = 0
            Dim thisResult As SfdcBulkDataObj.BatchInfoList
            Dim thisBatchInfo As SfdcBulkDataObj.BatchInfo

            If Not IsNothing(_batchDetailsFinalValue) Then
                Return CType(_batchDetailsFinalValue, SfdcBulkDataObj.BatchInfoList)
            Else
                ' Starts True and is cleared by the first pending batch, so it ends True only when
                ' no batch is Queued or InProgress. That is the finish condition tested below,
                ' despite the name.
                Dim anyQueued As Boolean = True
                Dim anyFailed As Boolean = False
                Dim batchStatusUrl As String = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/"
                Try

                    thisResult = SfdcBulkDataObj.BatchInfoList.FromXml(GetXMLData(batchStatusUrl))

                    queuedCount = 0
                    failedCount = 0
                    completedCount = 0


                    For Each thisBatchInfo In thisResult.batchInfo
                        If thisBatchInfo.state = SfdcBulkDataObj.BatchStateEnum.Queued Or thisBatchInfo.state = SfdcBulkDataObj.BatchStateEnum.InProgress Then
                            anyQueued = False
                            queuedCount += 1
                        ElseIf thisBatchInfo.state = SfdcBulkDataObj.BatchStateEnum.Failed Then
                            ' A failed batch is logged and adds to the error count on every poll
                            ' in which it appears. A batch that failed early is therefore logged
                            ' again on each later poll until the job finishes.
                            DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Bulk Batch Failed", _mCurrentJob.object, thisBatchInfo.stateMessage)
                            DTGlobalLogFile.IncrementErrorCount()
                            anyFailed = True
                            Success = False
                            failedCount += 1
                        Else
                            completedCount += 1
                        End If
                    Next
                    ' Example: 7 completed, 2 pending and 1 failed show "(7/10)". Failed batches
                    ' count toward the total but not toward the completed figure.
                    currentBatchStatus = "Waiting for bulk job to complete (" & completedCount & "/" & (queuedCount + completedCount + failedCount).ToString & ")"

                    ' Once nothing is pending, the timer is disabled and the list is cached. Later
                    ' calls, including those from SingleBatchDetail and the result builders, then
                    ' see this frozen snapshot and make no request.
                    If anyQueued Then
                        BatchTimer.Enabled = False
                        currentBatchStatus = "Job Completed"
                        _batchDetailsFinalValue = thisResult
                    End If
                    Return thisResult
                Catch ex As Exception
                    currentBatchStatus = "Error"
                    DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Getting batch details", "", "Failed to get batch details, Error: " & ex.Message)
                    Return Nothing
                End Try
            End If

        End Get

    End Property

    ''' <summary>
    ''' Loads the result list XML and returns the inner text of each child of the document's first
    ''' node, in document order. With no child elements the array stays Nothing rather than becoming
    ''' empty.
    ''' </summary>
    Public ReadOnly Property ResultDetails(ByVal BatchID As String) As String()
        Get
            Dim thisResult As String() = Nothing
            Dim resultCount As Integer = 0
            Dim resultListUrl As String = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & BatchID & "/result"
            Dim sfResults As XmlDocument = New XmlDocument
            sfResults.LoadXml(GetXMLData(resultListUrl))

            ' Expects the list element as the document's first child node with only element
            ' children beneath it, since each child is cast to XmlElement.
            For Each resultNode As XmlElement In sfResults.ChildNodes(0).ChildNodes
                ReDim Preserve thisResult(resultCount)
                thisResult(resultCount) = resultNode.InnerText
                resultCount += 1
            Next

            Return thisResult
        End Get
    End Property

    Public Property abortTableLoad() As Boolean
        Get
            Return _mAbortTableLoad
        End Get
        Set(ByVal Value As Boolean)
            _mAbortTableLoad = Value
        End Set
    End Property
    Public Property MaxPostAttempts() As Integer
        Get
            Return _mMaxPostAttempts
        End Get
        Set(ByVal Value As Integer)
            _mMaxPostAttempts = Value
        End Set
    End Property
    Public Property MaxGetAttempts() As Integer
        Get
            Return _mMaxGetAttempts
        End Get
        Set(ByVal Value As Integer)
            _mMaxGetAttempts = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes straight through to the current job, so a value set before CreateJob is
    ''' part of the object CreateJob posts. Any later replacement of the current job replaces this
    ''' value as well.
    ''' </summary>
    Public Property ConcurrencyMode() As SfdcBulkDataObj.ConcurrencyModeEnum
        Get
            Return _mCurrentJob.concurrencyMode
        End Get
        Set(ByVal Value As SfdcBulkDataObj.ConcurrencyModeEnum)
            _mCurrentJob.concurrencyMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Built once and cached. Downloads each listed batch's result CSV and turns every row into a
    ''' SingleBulkResult. It uses its own fixed limit of three tries rather than MaxGetAttempts. A
    ''' batch whose tries all fail adds nothing, and because the cache is kept, later reads do not
    ''' retry it.
    ''' </summary>
    Public ReadOnly Property BulkResults() As DtBulkResults
        Get
            If IsNothing(_mBulkResults) Then
                _mBulkResults = New DtBulkResults
                Dim thisBatch As SfdcBulkDataObj.BatchInfo
                Dim resultRequest As HttpWebResponse = Nothing
                Dim resultsResponseStream As Stream
                Dim localcsvReader As CsvReader = Nothing
                Dim thisResults As SingleBulkResult
                Dim contentEncoding As String
                Dim bulkResuultsUrl As String = String.Empty
                Dim getResults As Boolean
                Dim getResultsCount As Integer
                Dim contentType As String = "text/csv; charset=UTF-8"
                Dim encodingType As String = "gzip"
                Dim maxGetAttempts As Integer = 3
                ' Walks the batch list as the server reports it, not the locally recorded ids, so
                ' batches posted through AddInsertBatch are included too.
                For Each thisBatch In Me.BatchDetailsList.batchInfo
                    bulkResuultsUrl = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & thisBatch.id & "/result"
                    getResultsCount = 1
                    getResults = False
                    While Not getResults And getResultsCount <= maxGetAttempts
                        Try
                            Dim resultRequest2 As HttpWebRequest = DirectCast(WebRequest.Create(bulkResuultsUrl), HttpWebRequest)
                            ' Each attempt is limited to 10000 ms, ten seconds. A failed attempt
                            ' is retried immediately with no pause.
                            resultRequest2.Timeout = 10000
                            resultRequest2.Method = "GET"
                            resultRequest2.Headers.Add("X-SFDC-Session", SessionId)
                            resultRequest2.ContentType = contentType
                            ' Allows up to 30 concurrent connections to this host through the
                            ' shared service point.
                            resultRequest2.ServicePoint.ConnectionLimit = 30
                            ' Asks for gzip, but the reply may still arrive uncompressed. The
                            ' Content-Encoding check below decides whether to wrap the stream.
                            resultRequest2.Headers.Add("Accept-Encoding", encodingType)
                            resultRequest = resultRequest2.GetResponse
                            getResults = True
                        Catch ex As Exception
                            ' Closing the error response returns its connection to the pool, which
                            ' matters because every retry opens a new request.
                            If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
                            getResultsCount += 1
                        End Try
                    End While
                    If getResults Then
                        resultsResponseStream = resultRequest.GetResponseStream
                        contentEncoding = resultRequest.ContentEncoding
                        ' gzip is chosen if both names appear. A header naming neither leaves the
                        ' stream as received.
                        If contentEncoding.ToLower.Contains("gzip") Then
                            resultsResponseStream = New GZipStream(resultsResponseStream, CompressionMode.Decompress)
                        ElseIf contentEncoding.ToLower.Contains("deflate") Then
                            resultsResponseStream = New DeflateStream(resultsResponseStream, CompressionMode.Decompress)
                        End If
                        localcsvReader = New CsvReader(resultsResponseStream, Encoding.UTF8)
                        localcsvReader.ReadHeaders()
                        While localcsvReader.ReadRecord
                            thisResults = New SingleBulkResult(localcsvReader)
                            _mBulkResults.Add(thisResults)
                        End While
                        If Not IsNothing(resultRequest) Then
                            resultRequest.Close()
                        End If
                        resultRequest = Nothing
                        If Not IsNothing(localcsvReader) Then
                            localcsvReader.Close()
                        End If
                        localcsvReader = Nothing
                        GC.Collect()
                    End If
                Next
            End If
            Return _mBulkResults
        End Get
    End Property

    ''' <summary>
    ''' Joins the sent rows and the server's result rows line by line, assuming row n of each file
    ''' belongs to the same record. Each joined row goes to temporary success, failure or all files,
    ''' and the outcomes are counted. Only the requested files are created. Success or fail files
    ''' with a zero count are deleted, but their paths stay in the returned object.
    ''' </summary>
    Public Function CheckFailSuccessRecords(ByVal writeAll As Boolean, ByVal writeFail As Boolean, ByVal writeSuccess As Boolean, Optional ByVal sendDataFile As String = "") As SaveResultsFile
        Dim tempResultFiles As New SaveResultsFile
        Dim successCsv As CsvWriter = Nothing
        Dim failCsv As CsvWriter = Nothing

        Dim allCsv As CsvWriter = Nothing
        If writeSuccess Then
            tempResultFiles.SuccessFile = My.Computer.FileSystem.GetTempFileName
        End If
        If writeFail Then
            tempResultFiles.FailFile = My.Computer.FileSystem.GetTempFileName
        End If
        If writeAll Then
            tempResultFiles.AllFile = My.Computer.FileSystem.GetTempFileName
        End If

        If writeSuccess Then
            successCsv = New CsvWriter(tempResultFiles.SuccessFile, ","c, System.Text.Encoding.UTF8)
        End If
        If writeFail Then
            failCsv = New CsvWriter(tempResultFiles.FailFile, ","c, System.Text.Encoding.UTF8)
        End If
        If writeAll Then
            allCsv = New CsvWriter(tempResultFiles.AllFile, ","c, System.Text.Encoding.UTF8)
        End If
        Dim requestFields() As String
        Dim resultFields() As String
        Dim allFields() As String
        Dim requestCsv As CsvReader
        ' A non-empty sendDataFile supplies the sent rows. Otherwise they are downloaded again
        ' from the server for every batch that sent records.
        If sendDataFile.Length > 0 Then
            requestCsv = New CsvReader(sendDataFile, ","c, System.Text.Encoding.UTF8)
        Else
            ' A request file built after a logged error may be partial. The loop below then simply
            ' runs out of sent rows early.
            requestCsv = New CsvReader(GetSaveBulkCsvRequestPar, ","c, System.Text.Encoding.UTF8)
        End If

        ' Building this file downloads every batch's results again. It is read in step with the
        ' request file, one row each per pass.
        Dim resultCsv As CsvReader = New CsvReader(GetSaveBulkCsvResultsPar, ","c, System.Text.Encoding.UTF8)

        requestCsv.ReadHeaders()
        resultCsv.ReadHeaders()


        requestFields = requestCsv.Headers
        resultFields = resultCsv.Headers
        ' Sized to hold both header sets. With 3 sent columns and 4 result columns, the UBound
        ' values 2 and 3 give 2 + 3 + 1 = 6, which declares an array of 7 slots.
        ReDim allFields(UBound(requestFields) + UBound(resultFields) + 1)
        Dim recordSuccess As Boolean
        For a As Integer = 0 To requestFields.Length - 1
            ' The Sent_ prefix keeps sent column names apart from result columns such as Id. Data
            ' rows later overwrite these slots with plain values.
            allFields(a) = "Sent_" & requestFields(a)
        Next
        For a As Integer = requestFields.Length To allFields.Length - 1
            allFields(a) = resultFields(a - requestFields.Length)
        Next
        If writeSuccess Then
            successCsv.WriteRecord(allFields)
        End If
        If writeFail Then
            failCsv.WriteRecord(allFields)
        End If
        If writeAll Then
            allCsv.WriteRecord(allFields)
        End If
        Do While requestCsv.ReadRecord
            ' The return value is ignored, so the pairing relies on the results file holding at
            ' least as many rows as the request file. The filler rows in the result builders
            ' arrange that.
            resultCsv.ReadRecord()
            For a As Integer = 0 To requestFields.Length - 1
                allFields(a) = requestCsv(a)
            Next
            For a As Integer = requestFields.Length To allFields.Length - 1
                allFields(a) = resultCsv(a - requestFields.Length)
            Next
            ' Index requestFields.Length + 1 is the second result column, which is the Success
            ' column in both server results and filler rows. Any value other than "true", in any
            ' case, counts as a failure. Example: with 3 sent columns the flag sits at index 4.
            recordSuccess = allFields(requestFields.Length + 1).ToLower.Equals("true")
            If Not recordSuccess Then
                ' Looks the reason up by header name, so the result file is expected to carry an
                ' Error column.
                DTGlobalLogFile.QuickWriteLogEntry("BulkData", "Create Fail/Success files", "", resultCsv("Error"))
                DTGlobalLogFile.IncrementErrorCount()
            End If

            If recordSuccess Then
                tempResultFiles.SuccessCount += 1
            Else
                tempResultFiles.FailCount += 1
            End If
            ' With writeAll set, rows are written only to the all file. Any requested success or
            ' fail file keeps just its header row, while the counts still rise.
            If writeAll Then
                allCsv.WriteRecord(allFields)
            Else
                If writeSuccess And recordSuccess Then
                    successCsv.WriteRecord(allFields)
                End If
                If writeFail And Not recordSuccess Then
                    failCsv.WriteRecord(allFields)
                End If


            End If


        Loop

        If writeSuccess Then
            successCsv.Close()
        End If
        If writeFail Then
            failCsv.Close()
        End If
        If writeAll Then
            allCsv.Close()
        End If
        ' Deletion depends on the count, not on the rows written. Under writeAll, a requested
        ' success or fail file therefore survives with only its header whenever that outcome
        ' occurred.
        If writeSuccess And tempResultFiles.SuccessCount.Equals(0) Then
            Kill(tempResultFiles.SuccessFile)
        End If
        If writeFail And tempResultFiles.FailCount.Equals(0) Then
            Kill(tempResultFiles.FailFile)
        End If
        requestCsv.Close()
        resultCsv.Close()
        Return tempResultFiles
    End Function

    ''' <summary>
    ''' Downloads the sent data of each recorded batch in parallel, one task per batch, and
    ''' concatenates it into one temporary CSV in CurrentBatchIds order, keeping only the first
    ''' batch's header. GetRequest is set True here and left unset in GetSaveBulkCsvResultsPar; that
    ''' flag is the only difference between the two kinds of task.
    ''' </summary>
    Public Function GetSaveBulkCsvRequestPar() As String
        Dim batchCsv As CsvReader = Nothing
        Dim headerWritten As Boolean = False
        Dim tempInFile As String = My.Computer.FileSystem.GetTempFileName
        Dim inCsvWriter As New CsvWriter(tempInFile, ","c, System.Text.Encoding.UTF8)
        Dim recordCount As Integer = 0
        Dim requests As LoadRequest()
        Dim tasks As New List(Of Task(Of LoadRequest))
        ' Errors inside are logged and set Success to False, and the temp path is still returned,
        ' so a failure yields a partial or empty file.
        Try
            ' Only batches that sent at least one record get a download task, so the task index
            ' counts those batches, not all batches. A batch that processed none still gets its
            ' rows, to pair with the filler rows GetSaveBulkCsvResultsPar writes for it.
            For Each batchCount As SentBatchCount In CurrentBatchIds
                If batchCount.SentRecords > 0 Then
                    ReDim Preserve requests(recordCount)
                    Dim thisRequest As New LoadRequest
                    requests(recordCount) = thisRequest
                    thisRequest.BatchId = batchCount.BatchId
                    thisRequest.BulkApiVersion = DTGlobalPrims.BulkApiVersion
                    thisRequest.CurrentJobId = _mCurrentJob.id
                    thisRequest.ServerInstance = ServerInstance
                    thisRequest.SessionId = SessionId
                    thisRequest.GetRequest = True
                    ' Each LoadRequest holds everything its task needs, so the worker threads do
                    ' not read this instance's properties while they run.
                    tasks.Add(Task(Of LoadRequest).Factory.StartNew(AddressOf thisRequest.RunLoadRequest))
                    recordCount += 1
                End If
            Next
            ' Waits for every download before writing, so output order follows batch order, not
            ' completion order. A faulted task makes WaitAll throw, which lands in the Catch with
            ' nothing yet written to the file.
            Task.WaitAll(tasks.ToArray)
            recordCount = 0
            ' This pass must skip exactly the same batches as the first so that tasks(recordCount)
            ' belongs to this batch.
            For Each batchCount As SentBatchCount In CurrentBatchIds
                If batchCount.SentRecords > 0 Then
                    batchCsv = New CsvReader(tasks(recordCount).Result.DataStream, System.Text.Encoding.UTF8)
                    batchCsv.ReadHeaders()
                    If Not headerWritten Then
                        ' Only the first batch's header is written; later headers are read and
                        ' discarded. This assumes every batch has the same columns in the same
                        ' order.
                        inCsvWriter.WriteRecord(batchCsv.Headers)
                        headerWritten = True
                    End If
                    Do While batchCsv.ReadRecord()
                        inCsvWriter.WriteRecord(batchCsv.Values)
                    Loop
                    recordCount += 1
                End If
            Next
            inCsvWriter.Close()
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Building request file", "", "Error: " & ex.Message)
            DTGlobalLogFile.IncrementErrorCount()
            Success = False
            inCsvWriter.Close()
        End Try


        ' Returned on both success and failure. A caller cannot tell a partial file from this
        ' value alone and must check Success.
        Return tempInFile
    End Function

    ''' <summary>
    ''' Parallel counterpart for results. It downloads each batch that processed at least one record
    ''' and concatenates them in CurrentBatchIds order. Each batch is padded with failure rows up to
    ''' its sent count, so the file lines up row for row with the output of
    ''' GetSaveBulkCsvRequestPar.
    ''' </summary>
    Public Function GetSaveBulkCsvResultsPar() As String
        Dim batchResultCsv As CsvReader = Nothing
        Dim headerWritten As Boolean = False
        Dim tempOutFile As String = My.Computer.FileSystem.GetTempFileName
        Dim outCsvWriter As New CsvWriter(tempOutFile, ","c, System.Text.Encoding.UTF8)
        Dim thisBatchDetail As SfdcBulkDataObj.BatchInfo
        ' A four-slot row reused for the fallback header and for every filler row.
        Dim zeroStringArray(3) As String
        Dim requests As LoadRequest()

        Dim recordCount As Integer = 0
        Dim tasks As New List(Of Task(Of LoadRequest))
        ' Errors are logged and set Success to False, and the path of a possibly partial file is
        ' still returned.
        Try


            For Each batchCount As SentBatchCount In CurrentBatchIds
                ' Reads the cached final batch list when polling has finished; before that, each
                ' lookup is a fresh request. An id missing from the list gives Nothing, so the
                ' next line throws into the Catch.
                thisBatchDetail = Me(batchCount.BatchId)
                If thisBatchDetail.numberRecordsProcessed > 0 Then
                    ReDim Preserve requests(recordCount)
                    Dim thisRequest As New LoadRequest
                    requests(recordCount) = thisRequest
                    thisRequest.BatchId = batchCount.BatchId
                    thisRequest.BulkApiVersion = DTGlobalPrims.BulkApiVersion
                    thisRequest.CurrentJobId = _mCurrentJob.id
                    thisRequest.ServerInstance = ServerInstance
                    thisRequest.SessionId = SessionId
                    tasks.Add(Task(Of LoadRequest).Factory.StartNew(AddressOf thisRequest.RunLoadRequest))
                    recordCount += 1

                End If
            Next
            Task.WaitAll(tasks.ToArray)
            recordCount = 0
            ' This loop must apply the same numberRecordsProcessed > 0 test as the first, against
            ' the same list, so that tasks(recordCount) belongs to this batch. With the final list
            ' cached, both passes see identical counts.
            For Each batchCount As SentBatchCount In CurrentBatchIds
                thisBatchDetail = Me(batchCount.BatchId)
                If thisBatchDetail.numberRecordsProcessed > 0 Then
                    batchResultCsv = New CsvReader(tasks(recordCount).Result.DataStream, System.Text.Encoding.UTF8)
                    batchResultCsv.ReadHeaders()
                    If Not headerWritten Then
                        outCsvWriter.WriteRecord(batchResultCsv.Headers)
                        headerWritten = True
                    End If
                    Do While batchResultCsv.ReadRecord()
                        outCsvWriter.WriteRecord(batchResultCsv.Values)
                    Loop

                    ' Example: 200 sent and 150 processed writes rows 151 to 200 after the 150
                    ' real ones, which is 50 filler rows marked Success FALSE.
                    If batchCount.SentRecords > thisBatchDetail.numberRecordsProcessed Then
                        zeroStringArray(0) = ""
                        zeroStringArray(1) = "FALSE"
                        zeroStringArray(2) = "FALSE"
                        zeroStringArray(3) = "Record not processed due to batch failure"
                        For x As Integer = thisBatchDetail.numberRecordsProcessed + 1 To batchCount.SentRecords
                            outCsvWriter.WriteRecord(zeroStringArray)
                        Next
                    End If
                    recordCount += 1
                Else
                    'We didn't get a record
                    If Not headerWritten Then
                        ' Written only when no earlier batch supplied a header. It fixes the four
                        ' column names that the filler rows and the Success lookup in
                        ' CheckFailSuccessRecords assume.
                        zeroStringArray(0) = "Id"
                        zeroStringArray(1) = "Success"
                        zeroStringArray(2) = "Created"
                        zeroStringArray(3) = "Error"
                        outCsvWriter.WriteRecord(zeroStringArray)
                        headerWritten = True
                    End If
                    zeroStringArray(0) = ""
                    zeroStringArray(1) = "FALSE"
                    zeroStringArray(2) = "FALSE"
                    zeroStringArray(3) = "Record not processed due to batch failure"
                    ' A batch with 0 sent records writes nothing here, which matches its absence
                    ' from the request file.
                    For x As Integer = 1 To batchCount.SentRecords
                        outCsvWriter.WriteRecord(zeroStringArray)
                    Next
                End If
            Next
            outCsvWriter.Close()
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Building results file", "", "Error: " & ex.Message)
            DTGlobalLogFile.IncrementErrorCount()
            Success = False
            outCsvWriter.Close()
        End Try


        Return tempOutFile
    End Function

    ''' <summary>
    ''' Sequential form of GetSaveBulkCsvResultsPar with the same padding rules. Each batch is
    ''' fetched one at a time with up to MaxGetAttempts tries, and each failed try is logged. If
    ''' every try for a batch fails, that batch adds neither real nor filler rows, so the file then
    ''' holds fewer rows than were sent.
    ''' </summary>
    Public Function GetSaveBulkCsvResults() As String
        Dim bulkResuultsUrl As String
        Dim resultRequest As HttpWebResponse = Nothing
        Dim resultsResponseStream As Stream
        Dim localcsvReader As CsvReader = Nothing
        Dim contentEncoding As String
        Dim contentType As String = "text/csv; charset=UTF-8"
        Dim encodingType As String = "gzip"
        Dim getResults As Boolean
        Dim getResultsCount As Integer
        Dim headerWritten As Boolean = False
        Dim tempOut As String = My.Computer.FileSystem.GetTempFileName
        Dim outCsvWriter As New CsvWriter(tempOut, ","c, System.Text.Encoding.UTF8)
        Dim thisBatchDetail As SfdcBulkDataObj.BatchInfo
        Dim zeroStringArray(3) As String
        Try

            For Each batchCount As SentBatchCount In CurrentBatchIds
                thisBatchDetail = Me(batchCount.BatchId)
                If thisBatchDetail.numberRecordsProcessed > 0 Then

                    bulkResuultsUrl = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & batchCount.BatchId & "/result"
                    getResultsCount = 1
                    getResults = False
                    ' Attempts are numbered from 1, so a MaxGetAttempts of 10 allows 10 tries,
                    ' with no delay between them.
                    While Not getResults And getResultsCount <= _mMaxGetAttempts
                        Try
                            Dim resultRequest2 As HttpWebRequest = DirectCast(WebRequest.Create(bulkResuultsUrl), HttpWebRequest)
                            resultRequest2.Timeout = 10000
                            resultRequest2.Method = "GET"
                            resultRequest2.Headers.Add("X-SFDC-Session", SessionId)
                            resultRequest2.ContentType = contentType
                            resultRequest2.ServicePoint.ConnectionLimit = 30
                            resultRequest2.Headers.Add("Accept-Encoding", encodingType)
                            resultRequest = resultRequest2.GetResponse
                            getResults = True
                        Catch ex As Exception
                            If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
                            DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Accessing CSV results", "", "Batch: " & batchCount.BatchId & " failed to get response on attempt " & getResultsCount)
                            getResultsCount += 1
                        End Try
                    End While
                    If getResults Then
                        resultsResponseStream = resultRequest.GetResponseStream
                        contentEncoding = resultRequest.ContentEncoding
                        If contentEncoding.ToLower.Contains("gzip") Then
                            resultsResponseStream = New GZipStream(resultsResponseStream, CompressionMode.Decompress)
                        ElseIf contentEncoding.ToLower.Contains("deflate") Then
                            resultsResponseStream = New DeflateStream(resultsResponseStream, CompressionMode.Decompress)
                        End If
                        localcsvReader = New CsvReader(resultsResponseStream, System.Text.Encoding.UTF8)
                        localcsvReader.ReadHeaders()
                        If Not headerWritten Then
                            outCsvWriter.WriteRecord(localcsvReader.Headers)
                            headerWritten = True
                        End If
                        Do While localcsvReader.ReadRecord()
                            outCsvWriter.WriteRecord(localcsvReader.Values)
                        Loop

                        If batchCount.SentRecords > thisBatchDetail.numberRecordsProcessed Then
                            zeroStringArray(0) = ""
                            zeroStringArray(1) = "FALSE"
                            zeroStringArray(2) = "FALSE"
                            zeroStringArray(3) = "Record not processed due to batch failure"
                            For x As Integer = thisBatchDetail.numberRecordsProcessed + 1 To batchCount.SentRecords
                                outCsvWriter.WriteRecord(zeroStringArray)
                            Next
                        End If
                        If Not IsNothing(resultRequest) Then
                            resultRequest.Close()
                        End If
                        resultRequest = Nothing
                        If Not IsNothing(localcsvReader) Then
                            localcsvReader.Close()
                        End If
                        localcsvReader = Nothing
                        GC.Collect()
                    End If
                Else
                    'We didn't get a record
                    If Not headerWritten Then
                        zeroStringArray(0) = "Id"
                        zeroStringArray(1) = "Success"
                        zeroStringArray(2) = "Created"
                        zeroStringArray(3) = "Error"
                        outCsvWriter.WriteRecord(zeroStringArray)
                        headerWritten = True
                    End If
                    zeroStringArray(0) = ""
                    zeroStringArray(1) = "FALSE"
                    zeroStringArray(2) = "FALSE"
                    zeroStringArray(3) = "Record not processed due to batch failure"
                    For x As Integer = 1 To batchCount.SentRecords
                        outCsvWriter.WriteRecord(zeroStringArray)
                    Next
                End If
            Next
            outCsvWriter.Close()
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Accessing CSV results", "", "Error: " & ex.Message)
            DTGlobalLogFile.IncrementErrorCount()
            Success = False
            outCsvWriter.Close()
        End Try


        Return tempOut
    End Function

    ''' <summary>
    ''' Begins polling after the batches are posted. It resets Success and BulkTimeStart and builds
    ''' a new one-shot timer, whose first status check runs one interval later on a thread-pool
    ''' thread.
    ''' </summary>
    Public Sub StartBatchTimer()
        BulkTimeStart = Now()
        Success = True
        BatchTimer = New System.Timers.Timer
        BatchTimer.Interval = _batchTimerinterval
        ' Each tick restarts the timer when it ends, so status requests never overlap.
        BatchTimer.AutoReset = False
        AddHandler BatchTimer.Elapsed, AddressOf ObjectTimerTick
        BatchTimer.Start()
    End Sub

    ''' <summary>
    ''' Each call either ends polling or restarts the one-shot timer for another interval, so only
    ''' one status check is in flight at a time.
    ''' </summary>
    Private Sub ObjectTimerTick(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
        If BatchesFinished Then
            BatchTimer.Enabled = False
            RemoveHandler BatchTimer.Elapsed, AddressOf ObjectTimerTick
            Threading.Thread.Sleep(500)
            ' BulkDone turns True only after the BatchesDone handlers have returned, so code
            ' inside a handler still reads BulkDone as False.
            RaiseEvent BatchesDone()
            _mBulkDone = True
        Else
            BatchTimer.Start()
        End If
    End Sub


    ''' <summary>
    ''' Posts the current job description to the job collection URL and replaces the current job
    ''' with the reply, which supplies the job id that every later URL needs. An error from the post
    ''' or from parsing the reply sets Success to False and leaves the current job unchanged.
    ''' </summary>
    Public Sub CreateJob()
        Dim createJobUrl As String = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/"
        Try
            _mCurrentJob = SfdcBulkDataObj.JobInfo.FromXml(PostXmlData(_mCurrentJob.Xml, createJobUrl, "application/xml; charset=UTF-8"))
        Catch ex As Exception
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' Posts a fresh JobInfo whose only field set here is the Closed state, so nothing else from
    ''' the current job is sent. The reply replaces the current job. A failure is logged only and
    ''' does not change Success.
    ''' </summary>
    Public Sub CloseJob()
        Dim closeJobUrl As String = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & CurrentJob.id
        Dim jobparams As New SfdcBulkDataObj.JobInfo
        Try

            jobparams.state = SfdcBulkDataObj.JobStateEnum.Closed

            _mCurrentJob = SfdcBulkDataObj.JobInfo.FromXml(PostXmlData(jobparams.Xml, closeJobUrl, "application/xml; charset=UTF-8"))
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Close Job", "", "Unable to close bulk job. Msg: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stops polling first by removing the tick handler, so no later status check raises
    ''' BatchesDone, and then posts the Aborted state. BulkDone is set only if the post and parse
    ''' succeed. On failure the job stays unmarked and polling stays stopped.
    ''' </summary>
    Public Sub AbortJob()
        Try

            If Not IsNothing(BatchTimer) Then
                RemoveHandler BatchTimer.Elapsed, AddressOf ObjectTimerTick
                BatchTimer.Enabled = False
            End If
            Dim closeJobUrl As String = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & CurrentJob.id
            Dim jobparams As New SfdcBulkDataObj.JobInfo
            jobparams.state = SfdcBulkDataObj.JobStateEnum.Aborted
            _mCurrentJob = SfdcBulkDataObj.JobInfo.FromXml(PostXmlData(jobparams.Xml, closeJobUrl, "application/xml; charset=UTF-8"))

            _mBulkDone = True
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Abort Job", "", "Unable to abort bulk job. Msg: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Posts a batch from an in-memory stream and returns the server's batch info. For text content
    ''' types, a leading UTF-8 byte order mark is trimmed first. The new batch id is recorded with
    ''' sentRecords. Any error is logged and yields Nothing, and the batch is then not recorded.
    ''' </summary>
    Public Function AddInsertBatchStream(ByRef csvStream As MemoryStream, ByVal sentRecords As Integer, Optional ByVal contentType As String = "text/csv; charset=UTF-8") As SfdcBulkDataObj.BatchInfo
        Dim insertBatchURl As String
        Dim result As SfdcBulkDataObj.BatchInfo
        Try
            insertBatchURl = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & CurrentJob.id & "/batch"

            ' Unlike AddInsertBatchFile and AddInsertBatch, this accepts any job operation as long
            ' as the job state is Open.
            If Not CurrentJob.state = SfdcBulkDataObj.JobStateEnum.Open Then
                Return Nothing
            End If


            ' Rewinding matters because the caller may have just written the stream and left its
            ' position at the end.
            csvStream.Position = 0
            ' VB array bounds are inclusive, so Length - 1 gives exactly Length bytes. An empty
            ' stream gives an empty array.
            Dim byteArray(csvStream.Length - 1) As Byte
            csvStream.Read(byteArray, 0, csvStream.Length)
            If contentType.ToLower.StartsWith("text") Then
                ' 239, 187, 191 are the UTF-8 byte order mark bytes, and 3 is its length. And
                ' evaluates all three tests, so a text body shorter than three bytes throws here
                ' and lands in the Catch.
                If byteArray(0) = 239 And byteArray(1) = 187 And byteArray(2) = 191 Then
                    byteArray = TrimByteArray(byteArray, 3)
                End If
            End If

            'Send the Batch
            result = SfdcBulkDataObj.BatchInfo.FromXml(PostXmlData(byteArray, insertBatchURl, contentType))
            ' AddBatchId runs only after the reply was parsed and its id read. A post or parse
            ' that raises an error never adds an entry for the result builders to pad.
            DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Bulk batch created", "", result.id & " batch created")
            AddBatchId(result.id, sentRecords)
            Return result
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "InsertBatchStream", "", "Error: " & ex.Message)
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Reads the whole file into memory and posts it as a UTF-8 CSV batch. Only Open insert jobs
    ''' are accepted; a missing file or any other job yields Nothing without logging. There is no
    ''' Catch, so read and post errors reach the caller, and the batch is recorded only when the
    ''' reply parses.
    ''' </summary>
    Public Function AddInsertBatchFile(ByVal fileName As String, ByVal sentRecords As Integer) As SfdcBulkDataObj.BatchInfo
        Dim insertBatchURl As String
        Dim localFile As FileStream
        Dim byteArray() As Byte
        Dim result As SfdcBulkDataObj.BatchInfo

        insertBatchURl = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & CurrentJob.id & "/batch"

        If Not File.Exists(fileName) Then
            Return Nothing
        End If

        If Not CurrentJob.state = SfdcBulkDataObj.JobStateEnum.Open Then
            Return Nothing
        End If
        If Not CurrentJob.operation = SfdcBulkDataObj.OperationEnum.insert Then
            Return Nothing
        End If
        localFile = New FileStream(fileName, FileMode.Open, FileAccess.Read)
        ReDim byteArray(localFile.Length - 1)
        localFile.Read(byteArray, 0, localFile.Length)
        localFile.Close()

        result = SfdcBulkDataObj.BatchInfo.FromXml(PostXmlData(byteArray, insertBatchURl, "text/csv; charset=UTF-8"))
        AddBatchId(result.id, sentRecords)
        Return result

    End Function


    ''' <summary>
    ''' Posts CSV text for an Open insert job and returns the batch info without calling AddBatchId.
    ''' The batch is therefore absent from CurrentBatchIds and gets no rows in the request or result
    ''' files built from that list.
    ''' </summary>
    Public Function AddInsertBatch(ByRef csvString As String) As SfdcBulkDataObj.BatchInfo
        Dim insertBatchURl As String
        Dim result As SfdcBulkDataObj.BatchInfo
        insertBatchURl = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & CurrentJob.id & "/batch"

        If Not CurrentJob.state = SfdcBulkDataObj.JobStateEnum.Open Then
            Return Nothing
        End If
        If Not CurrentJob.operation = SfdcBulkDataObj.OperationEnum.insert Then
            Return Nothing
        End If
        result = SfdcBulkDataObj.BatchInfo.FromXml(PostXmlData(csvString, insertBatchURl, "text/csv; charset=UTF-8"))
        Return result

    End Function

    ''' <summary>
    ''' Posts the SOQL text as the body of a new batch on an Open query job, declared as text/csv.
    ''' The returned batch is not recorded in CurrentBatchIds; its results are read later through
    ''' ResultDetails by batch id.
    ''' </summary>
    Public Function addBatchQuery(ByVal SOQLquery As String) As SfdcBulkDataObj.BatchInfo
        Dim queryBatchInfo As New SfdcBulkDataObj.BatchInfo
        Dim queryBatchUrl As String
        Dim result As SfdcBulkDataObj.BatchInfo
        queryBatchUrl = "https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & CurrentJob.id & "/batch"
        Dim contentType As String = "text/csv; charset=UTF-8"
        If Not CurrentJob.state = SfdcBulkDataObj.JobStateEnum.Open Then
            Return Nothing
        End If
        If Not CurrentJob.operation = SfdcBulkDataObj.OperationEnum.query Then
            Return Nothing
        End If
        result = SfdcBulkDataObj.BatchInfo.FromXml(PostXmlData(SOQLquery, queryBatchUrl, contentType))


        Return result

    End Function

    ''' <summary>
    ''' Writes one file per batch the server lists, named outpath, batch id and extension joined
    ''' with no separator added. outpath must therefore end with a path separator; for example
    ''' "out\" and ".csv" give "out\" followed by the id and ".csv".
    ''' </summary>
    Public Sub allBatchResultsToFile(ByVal outpath As String, ByVal [extension] As String)
        Dim thisBatchInfo As SfdcBulkDataObj.BatchInfo
        For Each thisBatchInfo In BatchDetailsList.batchInfo
            batchQueryResultsToFile(thisBatchInfo.id, outpath, [extension])
        Next
    End Sub
    ''' <summary>
    ''' A query batch may return several result parts. Each part is fetched by id and appended in
    ''' order to one in-memory builder, then written at once, so the whole output is held in memory.
    ''' There are no retries; a failed GET throws to the caller and nothing is written.
    ''' </summary>
    Public Sub batchQueryResultsToFile(ByVal BatchID As String, ByVal outpath As String, ByVal [extension] As String)
        Dim attachmentBodyRequest As HttpWebRequest
        Dim attachmentBodyResponse As HttpWebResponse
        Dim attachmentBodyStream As Stream
        Dim attachmentBodyStreamReader As StreamReader


        Dim firstRead As Boolean = True
        Dim resultString = String.Empty


        Dim resultList() As String
        Dim thisResult As String

        Dim fullBody As New StringBuilder
        Dim fileName As String = outpath & BatchID & [extension]


        resultList = ResultDetails(BatchID)


        For Each thisResult In resultList

            attachmentBodyRequest = DirectCast(WebRequest.Create("https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & BatchID & "/result/" & thisResult), HttpWebRequest)
            attachmentBodyRequest.Timeout = 300000
            attachmentBodyRequest.Method = "GET"
            attachmentBodyRequest.Headers.Add("X-SFDC-Session", SessionId)
            attachmentBodyResponse = attachmentBodyRequest.GetResponse
            attachmentBodyStream = attachmentBodyResponse.GetResponseStream
            attachmentBodyStreamReader = New StreamReader(attachmentBodyStream)
            ' need to remove header if not first read
            If Not firstRead And Not XmlData Then
                attachmentBodyStreamReader.ReadLine() ' ignore line which contains column headers
            End If
            ' For XML content every part is kept whole, so the file then holds several XML
            ' documents back to back.
            fullBody.Append(attachmentBodyStreamReader.ReadToEnd)
            attachmentBodyResponse.Close()
            firstRead = False

        Next
        ' File.WriteAllText writes UTF-8 without a byte order mark and replaces any existing file.
        IO.File.WriteAllText(fileName, fullBody.ToString)

    End Sub

    ''' <summary>
    ''' Streams each listed batch's reply through a CSV reader into one file, taking the header from
    ''' the first batch only. It reads the batch-level result endpoint rather than the per-part ids
    ''' that batchQueryResultsToFile uses, sends no Accept-Encoding header and makes no retries.
    ''' </summary>
    Public Sub AllBatchResultsToCsv(ByVal fileName As String)
        Dim attachmentBodyRequest As HttpWebRequest
        Dim attachmentBodyResponse As HttpWebResponse
        Dim attachmentBodyStream As Stream
        Dim attachmentBodyStreamReader As CsvReader = Nothing
        Dim attachmentBodyStreamWriter As CsvWriter

        Dim firstRead As Boolean = True
        Dim resultString = String.Empty

        Dim thisBatchInfo As SfdcBulkDataObj.BatchInfoList
        thisBatchInfo = BatchDetailsList

        attachmentBodyStreamWriter = New CsvWriter(fileName)

        For Each singleBatch As SfdcBulkDataObj.BatchInfo In thisBatchInfo.batchInfo


            attachmentBodyRequest = DirectCast(WebRequest.Create("https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & singleBatch.id & "/result"), HttpWebRequest)
            attachmentBodyRequest.Timeout = 300000
            attachmentBodyRequest.Method = "GET"
            attachmentBodyRequest.Headers.Add("X-SFDC-Session", SessionId)
            attachmentBodyResponse = attachmentBodyRequest.GetResponse
            attachmentBodyStream = attachmentBodyResponse.GetResponseStream

            attachmentBodyStreamReader = New CsvReader(attachmentBodyStream, System.Text.Encoding.UTF8)
            attachmentBodyStreamReader.ReadHeaders()
            If firstRead Then

                attachmentBodyStreamWriter.WriteRecord(attachmentBodyStreamReader.Headers)
                firstRead = False
            End If

            Do While attachmentBodyStreamReader.ReadRecord
                attachmentBodyStreamWriter.WriteRecord(attachmentBodyStreamReader.Values)
            Loop
            attachmentBodyResponse.Close()


        Next
        attachmentBodyStreamReader.Close()
        attachmentBodyStreamWriter.Close()

    End Sub

    ''' <summary>
    ''' Loads every result part of a query batch into the Access table named after the job's object,
    ''' one row per CSV record. Each part is saved to a temporary file first and then read back.
    ''' Record failures are logged and skipped; a failure while reading a part closes the database
    ''' and stops.
    ''' </summary>
    Public Sub BatchQueryResultsToAccdbOld(ByVal batchId As String, ByVal dbName As String)

        Dim attachmentBodyResponse As HttpWebResponse = Nothing
        Dim attachmentBodyRequest As HttpWebRequest = Nothing
        Dim resultString = String.Empty
        Dim attachmentBodyStream As Stream
        Dim attachmentBodyStreamReader As CsvReader = Nothing

        ' The table must already exist, with columns named after the object's metadata fields that
        ' PopulateRecordSet writes.
        Dim dataBase As Database = New DBEngine().OpenDatabase(dbName)
        Dim recordSet As Recordset = dataBase.OpenRecordset(_mCurrentJob.object)
        Dim contentType As String = "text/csv; charset=UTF-8"
        Dim encodingType As String = "gzip"
        Dim waitCnt As Integer = 1
        Dim getResult As Boolean
        Dim thisResultFile As String


        For Each thisResult As String In ResultDetails(batchId)


            attachmentBodyRequest = DirectCast(WebRequest.Create("https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & batchId & "/result/" & thisResult), HttpWebRequest)

            attachmentBodyRequest.Timeout = 300000
            attachmentBodyRequest.Method = "GET"
            attachmentBodyRequest.Headers.Add("X-SFDC-Session", SessionId)
            attachmentBodyRequest.ContentType = contentType
            attachmentBodyRequest.Headers.Add("Accept-Encoding", encodingType)
            ' The retry counter restarts for each part, so every part gets its own MaxGetAttempts
            ' tries.
            waitCnt = 1
            getResult = False
            While Not getResult And waitCnt <= _mMaxGetAttempts
                Try
                    attachmentBodyResponse = attachmentBodyRequest.GetResponse
                    getResult = True
                Catch ex As Exception
                    If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()

                    DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, "Failed to get http response")
                    getResult = False
                    waitCnt += 1
                    DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Get response", "", "Error: " & ex.Message)
                End Try
            End While
            ' Once all tries fail, Success goes False and the method leaves. Parts already loaded
            ' stay in the table.
            If Not getResult Then
                Success = False
                If Not IsNothing(attachmentBodyResponse) Then
                    attachmentBodyResponse.Close()
                End If
                attachmentBodyResponse = Nothing
                attachmentBodyRequest = Nothing
                Exit Sub
            End If
            attachmentBodyStream = attachmentBodyResponse.GetResponseStream
            If attachmentBodyResponse.ContentEncoding.ToLower.Contains("gzip") Then
                attachmentBodyStream = New GZipStream(attachmentBodyStream, CompressionMode.Decompress)
            ElseIf attachmentBodyResponse.ContentEncoding.ToLower.Contains("deflate") Then
                attachmentBodyStream = New DeflateStream(attachmentBodyStream, CompressionMode.Decompress)
            End If
            'compile a temp file
            thisResultFile = IO.Path.GetTempFileName
            SaveStreamToFile(attachmentBodyStream, thisResultFile)
            ' The response is closed right after saving, so the connection is not held open during
            ' the slower row-by-row inserts.
            attachmentBodyResponse.Close()


            attachmentBodyStreamReader = New CsvReader(thisResultFile, ","c, System.Text.Encoding.UTF8)
            Try
                attachmentBodyStreamReader.ReadHeaders()
                Do While attachmentBodyStreamReader.ReadRecord
                    If _mAbortTableLoad Then
                        Exit Do
                    End If
                    Try
                        recordSet.AddNew()
                        PopulateRecordSet(attachmentBodyStreamReader, recordSet)
                        recordSet.Update(1, False)
                    Catch ex As Exception
                        ' The raw CSV text of the failing record goes into the log so the row can
                        ' be found again.
                        DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Single Record Fail", _mCurrentJob.object, ex.Message & " Data: " & currentCSVLine(attachmentBodyStreamReader))
                        DTGlobalLogFile.IncrementErrorCount()
                    End Try

                Loop
            Catch ex As Exception
                Success = False
                DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, ex.Message)
                If Not IsNothing(ex.InnerException) Then
                    DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, "Inner exception: " & ex.InnerException.Message)
                End If
                If Not IsNothing(attachmentBodyResponse) Then
                    attachmentBodyResponse.Close()

                End If
                attachmentBodyResponse = Nothing
                attachmentBodyRequest = Nothing
                If Not IsNothing(recordSet) Then
                    recordSet.Close()
                End If
                If Not IsNothing(dataBase) Then
                    dataBase.Close()
                End If
                Exit Sub
            Finally
                ' Runs on normal completion and on the Exit Sub in the Catch, so the reader is
                ' closed and the temporary file deleted in every case that reaches this Try.
                attachmentBodyStreamReader.Close()
                IO.File.Delete(thisResultFile)
            End Try

            ' The abort flag is checked again here because Exit Do only left the record loop, not
            ' the loop over parts.
            If _mAbortTableLoad Then
                Exit For
            End If
        Next


        recordSet.Close()
        dataBase.Close()
    End Sub

    ''' <summary>
    ''' Two-step form. BatchQueryResultsToCsv first writes all parts of the batch to one temporary
    ''' CSV, and then its rows are inserted into the Access table named after the job's object.
    ''' Per-record errors are logged and counted; a failure while reading the file sets Success to
    ''' False and closes the database.
    ''' </summary>
    Public Sub BatchQueryResultsToAccdb(ByVal batchId As String, ByVal dbName As String)

        Dim attachmentBodyStreamReader As CsvReader = Nothing

        Dim dataBase As Database = New DBEngine().OpenDatabase(dbName)
        Dim recordSet As Recordset = dataBase.OpenRecordset(_mCurrentJob.object)
        ' GetTempFileName creates an empty file. BatchQueryResultsToCsv deletes it and writes
        ' whatever name GetUniqueFileName returns back through its ByRef parameter, so this
        ' variable then names the file actually written.
        Dim thisResultFile As String = IO.Path.GetTempFileName
        ' If the download fails part way, Success goes False, but the rows written so far are
        ' still loaded below because nothing here checks Success.
        BatchQueryResultsToCsv(batchId, thisResultFile)

        attachmentBodyStreamReader = New CsvReader(thisResultFile, ","c, System.Text.Encoding.UTF8)
        Try
            attachmentBodyStreamReader.ReadHeaders()
            Do While attachmentBodyStreamReader.ReadRecord
                If _mAbortTableLoad Then
                    Exit Do
                End If
                Try
                    recordSet.AddNew()
                    PopulateRecordSet(attachmentBodyStreamReader, recordSet)
                    recordSet.Update(1, False)
                Catch ex As Exception
                    DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Single Record Fail", _mCurrentJob.object, ex.Message & " Data: " & currentCSVLine(attachmentBodyStreamReader))
                    DTGlobalLogFile.IncrementErrorCount()
                End Try

            Loop
        Catch ex As Exception
            Success = False
            DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, ex.Message)
            DTGlobalLogFile.IncrementErrorCount()
            If Not IsNothing(ex.InnerException) Then
                DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, "Inner exception: " & ex.InnerException.Message)
            End If

            If Not IsNothing(recordSet) Then
                recordSet.Close()
            End If
            If Not IsNothing(dataBase) Then
                dataBase.Close()
            End If
            Exit Sub
        Finally
            attachmentBodyStreamReader.Close()
            IO.File.Delete(thisResultFile)
        End Try


        recordSet.Close()
        dataBase.Close()
    End Sub

    ''' <summary>
    ''' Concatenates all result parts of one query batch into a single CSV, taking the header from
    ''' the first part only. Output uses the given separator and encoding, defaulting to UTF-8,
    ''' while the server data is always read as UTF-8. csvName is ByRef because the unique name
    ''' chosen below replaces it for the caller.
    ''' </summary>
    Public Sub BatchQueryResultsToCsv(ByVal batchId As String, ByRef csvName As String, Optional ByVal fileEncoding As System.Text.Encoding = Nothing, Optional ByVal csvSep As String = ",")
        Dim attachmentBodyResponse As HttpWebResponse = Nothing
        Dim attachmentBodyRequest As HttpWebRequest = Nothing
        Dim resultString = String.Empty
        Dim attachmentBodyStream As Stream
        Dim attachmentBodyStreamReader As CsvReader = Nothing
        Dim firstRead As Boolean = True
        Dim contentType As String = "text/csv; charset=UTF-8"
        Dim encodingType As String = "gzip"
        Dim waitCnt As Integer = 1
        If IsNothing(fileEncoding) Then
            fileEncoding = System.Text.Encoding.UTF8
        End If
        ' An existing file is deleted first, and a failed delete is ignored.
        If IO.File.Exists(csvName) Then
            Try
                Kill(csvName)
                ' Application.DoEvents pumps pending window messages, so UI events may run at this
                ' point.
                Application.DoEvents()
            Catch ex As Exception
            End Try
        End If
        Try
            ' Any error from GetUniqueFileName is ignored and the current name is kept.
            csvName = GetUniqueFileName(csvName)
        Catch ex As Exception

        End Try
        ' CChar takes the first character of csvSep, so a longer separator string is cut to one
        ' character.
        Dim AttachmentBodyStreamWriter As New CsvWriter(csvName, CChar(csvSep), fileEncoding)
        Dim getResult As Boolean

        For Each thisResult As String In ResultDetails(batchId)
            DTGlobalLogFile.QuickWriteLogEntry("Bulk Save CSV", "Saving batch", _mCurrentJob.object, "Saving batch: " & thisResult & " to file: " & csvName)
            attachmentBodyRequest = DirectCast(WebRequest.Create("https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & batchId & "/result/" & thisResult), HttpWebRequest)
            attachmentBodyRequest.Timeout = 300000
            attachmentBodyRequest.Method = "GET"
            attachmentBodyRequest.Headers.Add("X-SFDC-Session", SessionId)
            attachmentBodyRequest.ContentType = contentType
            attachmentBodyRequest.Headers.Add("Accept-Encoding", encodingType)
            waitCnt = 1
            getResult = False
            While Not getResult And waitCnt <= _mMaxGetAttempts
                Try
                    attachmentBodyResponse = attachmentBodyRequest.GetResponse
                    getResult = True
                Catch ex As Exception
                    If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()

                    getResult = False
                    waitCnt += 1
                    DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Get response", "", "Error: " & ex.Message)
                End Try
            End While
            ' When the retries run out, the writer is closed and the method returns, leaving a
            ' partial file with Success set to False.
            If Not getResult Then
                Success = False
                If Not IsNothing(attachmentBodyResponse) Then
                    attachmentBodyResponse.Close()
                End If
                attachmentBodyResponse = Nothing
                attachmentBodyRequest = Nothing

                If Not IsNothing(AttachmentBodyStreamWriter) Then
                    AttachmentBodyStreamWriter.Close()
                End If
                AttachmentBodyStreamWriter = Nothing
                Exit Sub
            End If
            attachmentBodyStream = attachmentBodyResponse.GetResponseStream
            If attachmentBodyResponse.ContentEncoding.ToLower.Contains("gzip") Then
                attachmentBodyStream = New GZipStream(attachmentBodyStream, CompressionMode.Decompress)
            ElseIf attachmentBodyResponse.ContentEncoding.ToLower.Contains("deflate") Then
                attachmentBodyStream = New DeflateStream(attachmentBodyStream, CompressionMode.Decompress)
            End If

            attachmentBodyStreamReader = New CsvReader(attachmentBodyStream, System.Text.Encoding.UTF8)
            ' write the header only on the first read

            Try
                attachmentBodyStreamReader.ReadHeaders()
                If firstRead Then
                    AttachmentBodyStreamWriter.WriteRecord(attachmentBodyStreamReader.Headers)
                    firstRead = False
                End If
                Do While attachmentBodyStreamReader.ReadRecord
                    ' Stopping here leaves the rows already written. The writer is still closed
                    ' normally after the part loop ends.
                    If _mAbortTableLoad Then
                        Exit Do
                    End If
                    Try
                        AttachmentBodyStreamWriter.WriteRecord(attachmentBodyStreamReader.Values)
                    Catch ex As Exception
                        DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Single Record Fail", _mCurrentJob.object, ex.Message & " Data: " & currentCSVLine(attachmentBodyStreamReader))
                        DTGlobalLogFile.IncrementErrorCount()
                    End Try

                Loop
            Catch ex As Exception
                DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, ex.Message)
                If Not IsNothing(ex.InnerException) Then
                    DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, "Inner exception: " & ex.InnerException.Message)
                End If
                DTGlobalLogFile.IncrementErrorCount()
                Success = False

                If Not IsNothing(attachmentBodyResponse) Then
                    attachmentBodyResponse.Close()
                End If
                attachmentBodyResponse = Nothing
                attachmentBodyRequest = Nothing
                If Not IsNothing(AttachmentBodyStreamWriter) Then
                    AttachmentBodyStreamWriter.Close()
                End If
                AttachmentBodyStreamWriter = Nothing
                Exit Sub
            End Try

            ' The response and reader are released after each part, so only one download is open
            ' at a time.
            If Not IsNothing(attachmentBodyResponse) Then
                attachmentBodyResponse.Close()
            End If

            If Not IsNothing(attachmentBodyStreamReader) Then
                attachmentBodyStreamReader.Close()
            End If

            If _mAbortTableLoad Then
                Exit For
            End If
        Next

        AttachmentBodyStreamWriter.Close()

    End Sub

    ''' <summary>
    ''' Loads every result part of a query batch into a VistaDB table, mapping CSV columns to table
    ''' columns through fMapping. The database is opened for exclusive read and write, so other
    ''' connections are locked out until it is closed at the end or on a failure path.
    ''' </summary>
    Public Sub BatchQueryResultsToVistaDb(ByVal batchId As String, ByVal dbName As String, ByVal tableName As String, ByVal fMapping() As sfdcToVistaFieldInformation, Optional ByVal fileEncoding As System.Text.Encoding = Nothing, Optional ByVal csvSep As String = ",")
        Dim attachmentBodyResponse As HttpWebResponse = Nothing
        Dim attachmentBodyRequest As HttpWebRequest = Nothing
        Dim resultString = String.Empty
        Dim attachmentBodyStream As Stream
        Dim attachmentBodyStreamReader As CsvReader = Nothing
        Dim contentType As String = "text/csv; charset=UTF-8"
        Dim encodingType As String = "gzip"
        Dim waitCnt As Integer = 1
        If IsNothing(fileEncoding) Then
            fileEncoding = System.Text.Encoding.Default
        End If

        ' The result id list is fetched before the database is opened, so an error there leaves
        ' the database untouched.
        Dim resultIds As String() = ResultDetails(batchId)
        Dim vistaDatabase As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbName, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)
        Dim vistaTable As IVistaDBTable = vistaDatabase.OpenTable(tableName, True, False)

        Dim getResult As Boolean

        For Each thisResult As String In resultIds

            attachmentBodyRequest = DirectCast(WebRequest.Create("https://" & ServerInstance & ".salesforce.com/services/async/" & DTGlobalPrims.BulkApiVersion & "/job/" & _mCurrentJob.id & "/batch/" & batchId & "/result/" & thisResult), HttpWebRequest)
            attachmentBodyRequest.Timeout = 300000
            attachmentBodyRequest.Method = "GET"
            attachmentBodyRequest.Headers.Add("X-SFDC-Session", SessionId)
            attachmentBodyRequest.ContentType = contentType
            attachmentBodyRequest.Headers.Add("Accept-Encoding", encodingType)
            waitCnt = 1
            getResult = False
            While Not getResult And waitCnt <= _mMaxGetAttempts
                Try
                    attachmentBodyResponse = attachmentBodyRequest.GetResponse
                    getResult = True
                Catch ex As Exception
                    If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()

                    getResult = False
                    waitCnt += 1
                    DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Get response", "", "Error: " & ex.Message)
                End Try
            End While
            ' After the retries run out, the table and database are closed and disposed before
            ' returning. Parts already loaded stay in the table.
            If Not getResult Then
                Success = False
                If Not IsNothing(attachmentBodyResponse) Then
                    attachmentBodyResponse.Close()
                End If
                attachmentBodyResponse = Nothing
                attachmentBodyRequest = Nothing
                vistaTable.Close()
                vistaTable.Dispose()
                vistaTable = Nothing
                vistaDatabase.Close()
                vistaDatabase.Dispose()
                vistaDatabase = Nothing
                Exit Sub
            End If
            attachmentBodyStream = attachmentBodyResponse.GetResponseStream
            If attachmentBodyResponse.ContentEncoding.ToLower.Contains("gzip") Then
                attachmentBodyStream = New GZipStream(attachmentBodyStream, CompressionMode.Decompress)
            ElseIf attachmentBodyResponse.ContentEncoding.ToLower.Contains("deflate") Then
                attachmentBodyStream = New DeflateStream(attachmentBodyStream, CompressionMode.Decompress)
            End If

            attachmentBodyStreamReader = New CsvReader(attachmentBodyStream, System.Text.Encoding.UTF8)

            Try
                attachmentBodyStreamReader.ReadHeaders()
                Do While attachmentBodyStreamReader.ReadRecord
                    If _mAbortTableLoad Then
                        Exit Do
                    End If
                    Try
                        ' Each record is inserted and posted on its own, so a failing record is
                        ' logged and skipped without undoing earlier rows.
                        PopulateVistaRecordSet(attachmentBodyStreamReader, vistaTable, fMapping)
                    Catch ex As Exception
                        DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Single Record Fail", _mCurrentJob.object, ex.Message & " Data: " & currentCSVLine(attachmentBodyStreamReader))
                        DTGlobalLogFile.IncrementErrorCount()
                    End Try

                Loop
            Catch ex As Exception

                DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, ex.Message)
                If Not IsNothing(ex.InnerException) Then
                    DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Data Load Fail", _mCurrentJob.object, "Inner exception: " & ex.InnerException.Message)
                End If
                DTGlobalLogFile.IncrementErrorCount()

                Success = False

                If Not IsNothing(attachmentBodyResponse) Then
                    attachmentBodyResponse.Close()
                End If
                attachmentBodyResponse = Nothing
                attachmentBodyRequest = Nothing
                vistaTable.Close()
                vistaTable.Dispose()
                vistaTable = Nothing
                vistaDatabase.Close()
                vistaDatabase.Dispose()
                vistaDatabase = Nothing
                Exit Sub
            End Try

            If Not IsNothing(attachmentBodyResponse) Then
                attachmentBodyResponse.Close()
            End If

            If Not IsNothing(attachmentBodyStreamReader) Then
                attachmentBodyStreamReader.Close()
            End If

            If _mAbortTableLoad Then
                Exit For
            End If
        Next

        vistaTable.Close()
        vistaTable.Dispose()
        vistaTable = Nothing
        vistaDatabase.Close()
        vistaDatabase.Dispose()
        vistaDatabase = Nothing


    End Sub


    ''' <summary>
    ''' Inserts one row. Insert starts a new row, each mapped field is read from the CSV by
    ''' FieldName and stored under the same column name after Convert.ChangeType to convertToType,
    ''' and Post saves the row. Empty values are skipped, so those columns keep what a new row
    ''' holds. ChangeType uses the current culture, and a value that does not convert throws, which
    ''' the caller logs as a single-record failure. Example: "42" with an Int32 target is stored as
    ''' 42.
    ''' </summary>
    Private Sub PopulateVistaRecordSet(ByRef reader As CsvReader, ByRef inTable As IVistaDBTable, ByRef colMapping As sfdcToVistaFieldInformation())
        inTable.Insert()
        Dim thisValue As String

        Dim buffer As IVistaDBRow = inTable.CurrentRow
        For Each thisColMap As sfdcToVistaFieldInformation In colMapping
            thisValue = reader(thisColMap.FieldName)
            If thisValue.Length > 0 Then
                buffer(thisColMap.FieldName).Value = Convert.ChangeType(thisValue, thisColMap.convertToType)
            End If
        Next
        inTable.CurrentRow = buffer
        inTable.Post()

    End Sub

    ''' <summary>
    ''' Fills the new DAO row from the CSV by walking the object's field metadata, so only columns
    ''' named after metadata fields are set. Binary and ID fields are skipped, and empty values
    ''' leave the column untouched.
    ''' </summary>
    Private Sub PopulateRecordSet(ByRef reader As CsvReader, ByRef rs As Recordset)
        Dim thisValue As String
        For Each thisField As salesforce.Sforce.Field In StartupGlobals.DTGlobalMetaData(_mCurrentJob.object).fields
            If Not (thisField.soapType.Equals(salesforce.Sforce.soapType.xsdbase64Binary) Or thisField.soapType.Equals(salesforce.Sforce.soapType.tnsID)) Then
                thisValue = reader(thisField.name)
                If thisValue.Length > 0 Then
                    Select Case thisField.soapType
                        Case salesforce.Sforce.soapType.xsddateTime, salesforce.Sforce.soapType.xsdtime
                            ' Date-times and times are reformatted to a fixed year-month-day,
                            ' 24-hour text form before Convert.ToDateTime reads them again.
                            ' DateTime.Parse here uses the current culture.
                            thisValue = DateTime.Parse(thisValue).ToString("yyyy-MM-dd HH:mm:ss")
                        Case salesforce.Sforce.soapType.xsddate
                            thisValue = DateTime.Parse(thisValue).ToString("yyyy-MM-dd")
                        Case salesforce.Sforce.soapType.xsddouble
                            ' Parsing with DTCulture and printing with CStr turns the number into
                            ' current-culture text, which CDbl in convertDAOFieldToType then reads
                            ' back. For example, if DTCulture uses a point and the current culture
                            ' a comma, "1234.5" becomes "1234,5" before CDbl.
                            thisValue = CStr(Double.Parse(thisValue, DTCulture.NumberFormat))
                    End Select

                    ' The recordset's own column type picks the conversion, not the metadata type.
                    rs.Fields(thisField.name).Value = convertDAOFieldToType(rs.Fields(thisField.name).Type, thisValue)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps a DAO field type code to a .NET value using the groups listed below. CBool, CInt and
    ''' CDbl use the current culture and throw on text they cannot read; the loaders catch that per
    ''' record. CInt rounds, so "3.7" becomes 4.
    ''' </summary>
    Private Function convertDAOFieldToType(ByVal intype As Integer, ByVal inStr As String) As [Object]
        'strings
        '10 dbText
        '12 memo
        '109 dbMemo

        'Boolean fields
        '1 Boolean
        '102 dbByte

        'integer fields
        '2 Byte
        '3 dbInteger
        '4 dbLong
        '103 dbAutoIncrInteger
        '104 dbInteger
        '105 dbAutoIncLong

        'floating point
        '5 dbDouble
        '6 dbSingle
        '7 dbCurrency
        '20 dbDecimal
        '106 dbFloat
        '108 dbNumeric

        'date/time
        '8 dbDate

        'everything else is passed as text
        Select Case intype
            Case 10, 12, 109
                Return inStr
            Case 1, 102
                Return CBool(inStr)
            Case 2, 3, 4, 103, 104, 105
                Return CInt(inStr)
            Case 5, 6, 7, 20, 106, 108
                Return CDbl(inStr)
            Case 8
                Return Convert.ToDateTime(inStr)
            Case Else
                Return inStr
        End Select
    End Function
    ''' <summary>
    ''' Returns the reader's raw text for the current record, copied one character at a time, for
    ''' use in error log entries. The result holds the same text as RawRecord.
    ''' </summary>
    Private Function currentCSVLine(ByRef reader As CsvReader) As String
        Dim returnValue As New StringBuilder
        Dim rawLine As String = reader.RawRecord
        Dim thisCharPos As Integer
        Dim thisChar As String
        For thisCharPos = 0 To rawLine.Length - 1
            thisChar = rawLine(thisCharPos)
            returnValue.Append(thisChar)
        Next
        Return returnValue.ToString

    End Function

    ''' <summary>
    ''' GETs a URL with the session header and returns the body text. It tries up to MaxGetAttempts
    ''' times and pauses half a second after each exception. An empty body also counts as a failure
    ''' and is retried. When every attempt fails, it returns an empty string, not Nothing, so
    ''' callers then parse an empty string.
    ''' </summary>
    Public Function GetXMLData(ByVal urlString As String) As String
        Dim resp As String = String.Empty
        Dim noerrors As Boolean = False
        Dim status As HttpWebResponse = Nothing
        Dim attempt As Integer = 0
        Dim readStream As System.IO.StreamReader = Nothing
        Dim respStream As System.IO.Stream = Nothing

        While resp.Length = 0 And attempt < _mMaxGetAttempts
            Try
                Dim req As HttpWebRequest = DirectCast(WebRequest.Create(urlString), HttpWebRequest)
                ' 300000 ms, a five-minute limit per attempt.
                req.Timeout = 300000
                req.Method = "GET"
                req.Headers.Add("X-SFDC-Session", SessionId)
                status = req.GetResponse
                respStream = status.GetResponseStream
                readStream = New StreamReader(respStream)
                resp = readStream.ReadToEnd
            Catch ex As Exception
                If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
                DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Get XML Data", "", "Failed getting URL:" & urlString & "Attempt: " & attempt & " Error:" & ex.Message)
                resp = String.Empty
                Threading.Thread.Sleep(500)
            End Try
            ' Cleanup runs after every attempt, whether it succeeded or not.
            If Not IsNothing(readStream) Then
                readStream.Close()
            End If
            If Not IsNothing(respStream) Then
                respStream.Close()
            End If
            If Not IsNothing(status) Then
                status.Close()
            End If
            attempt += 1
        End While
        Return resp
    End Function

    ''' <summary>
    ''' POSTs text encoded as UTF-8 and returns the decompressed reply. It retries up to
    ''' MaxPostAttempts times with a half-second pause after each exception and records the latest
    ''' error in BulkError. The text is passed ByRef but is not changed here.
    ''' </summary>
    Public Function PostXmlData(ByRef xmlSend As String, ByVal urlString As String, Optional ByVal contentType As String = "application/xml; charset=UTF-8") As String
        Dim attempt As Integer = 0
        ' Encoded once and reused by every attempt.
        Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(xmlSend)
        Dim status As HttpWebResponse = Nothing
        Dim respStream As System.IO.Stream = Nothing
        Dim readStream As System.IO.StreamReader = Nothing
        Dim response As String = String.Empty
        ' An empty reply is treated like a failure and retried. With the default of 10, a server
        ' that answers every post with an empty body is posted to 10 times.
        While response.Length = 0 And attempt < _mMaxPostAttempts
            Try
                Dim req As HttpWebRequest = DirectCast(WebRequest.Create(urlString), HttpWebRequest)
                req.Method = "POST"
                req.Headers.Add("X-SFDC-Session", SessionId)
                req.ContentType = contentType
                Using stream As System.IO.Stream = req.GetRequestStream
                    stream.Write(byteArray, 0, byteArray.Length)
                End Using
                status = DirectCast(req.GetResponse, HttpWebResponse)
                respStream = status.GetResponseStream
                ' A gzip or deflate Content-Encoding header wraps the response stream in the
                ' matching decompressor; any other value leaves it as received.
                If status.ContentEncoding.ToLower.Contains("gzip") Then
                    respStream = New GZipStream(respStream, CompressionMode.Decompress)
                ElseIf status.ContentEncoding.ToLower.Contains("deflate") Then
                    respStream = New DeflateStream(respStream, CompressionMode.Decompress)
                End If
                readStream = New System.IO.StreamReader(respStream, System.Text.Encoding.UTF8)
                response = readStream.ReadToEnd
            Catch ex As Exception
                If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
                BulkError = ex.Message
                response = String.Empty
                DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Post XML string Data", "", "Post XML Data fail: " & ex.Message)
                Threading.Thread.Sleep(500)
            End Try
            If Not IsNothing(readStream) Then
                readStream.Close()
            End If
            If Not IsNothing(status) Then
                status.Close()
            End If
            If Not IsNothing(respStream) Then
                respStream.Close()
            End If
            attempt += 1
        End While
        ' This returns Nothing when no attempt brought a reply, so callers that parse the reply
        ' must expect Nothing.
        If response.Length = 0 Then
            Return Nothing
        End If
        Return response
    End Function

    ''' <summary>
    ''' Byte-array form used for batch bodies. The request is wrapped in GzipWebRequest, and the
    ''' method, session header and content type are set on the wrapper, through whose request stream
    ''' the body is written. Retries, decompression and the Nothing-on-failure rule match the string
    ''' overload. An outer Catch logs and returns Nothing for errors outside the retry loop.
    ''' </summary>
    Public Function PostXmlData(ByRef byteArray As Byte(), ByVal urlString As String, Optional ByVal contentType As String = "application/xml; charset=UTF-8") As String

        Dim noerrors As Boolean = False
        Dim attempt As Integer = 0
        Dim status As System.Net.HttpWebResponse = Nothing
        Dim respStream As System.IO.Stream = Nothing
        Dim readStream As System.IO.StreamReader = Nothing
        Dim response As String = String.Empty
        Try
            While response.Length = 0 And attempt < _mMaxPostAttempts
                Try

                    Dim req As HttpWebRequest = DirectCast(WebRequest.Create(urlString), HttpWebRequest)

                    Dim controlGzip As GzipWebRequest = New GzipWebRequest(req)

                    controlGzip.Method = "POST"
                    controlGzip.Headers.Add("X-SFDC-Session", SessionId)
                    controlGzip.ContentType = contentType
                    Using stream As System.IO.Stream = controlGzip.GetRequestStream
                        stream.Write(byteArray, 0, byteArray.Length)
                    End Using
                    ' The reply is read through the wrapper, and its Content-Encoding header
                    ' decides the decompression below just as in the string overload.
                    status = DirectCast(controlGzip.GetResponse, HttpWebResponse)
                    respStream = status.GetResponseStream
                    If status.ContentEncoding.ToLower.Contains("gzip") Then
                        respStream = New GZipStream(respStream, CompressionMode.Decompress)
                    ElseIf status.ContentEncoding.ToLower.Contains("deflate") Then
                        respStream = New DeflateStream(respStream, CompressionMode.Decompress)
                    End If

                    readStream = New System.IO.StreamReader(respStream, System.Text.Encoding.UTF8)
                    response = readStream.ReadToEnd
                Catch ex As Exception
                    If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
                    BulkError = ex.Message
                    response = String.Empty
                    DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Post XML byte array Data", "", "Post XML Data fail: " & ex.Message)
                    Threading.Thread.Sleep(500)
                End Try
                If Not IsNothing(readStream) Then
                    readStream.Close()
                End If
                If Not IsNothing(status) Then
                    status.Close()
                End If
                If Not IsNothing(respStream) Then
                    respStream.Close()
                End If
                attempt += 1
            End While
            If response.Length = 0 Then
                Return Nothing
            End If
            Return response
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "PostXMLData", "", "Error: " & ex.Message)
            Return Nothing
        End Try

    End Function


End Class
