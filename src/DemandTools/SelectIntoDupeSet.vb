' Loads Salesforce records into a FoundDuplicates set on a background thread, in one of two ways.
' SelectIntoDupeSetBulk runs IDS_SqlString as a Bulk API query job, saves the result to a
' temporary CSV and passes each row to FoundDuplicates. SelectIntoDupeSet runs it through the
' asynchronous SOAP query and queryMore calls and passes each returned record on, one page at a
' time. Callers set the public IDS_ fields before starting, then poll IDS_Done, IDS_Error,
' IDS_curCount and IDS_totalCount from another thread. caseInsensitiveComparer makes the
' per-record field dictionary match keys regardless of case.
Imports Microsoft.VisualBasic
Imports System.Collections.Specialized

''' <summary>
''' Bulk API variant. The worker thread only creates the job and queues the batch. The rest of the
''' work runs when BulkJob raises BatchesDone.
''' </summary>
Public Class SelectIntoDupeSetBulk
    Dim sThread As System.Threading.Thread

    Public IDS_matchTable As DataTable

    Public IDS_inTable As String
    Public IDS_SqlString As String

    ''' <summary>
    ''' IDS_curCount counts CSV rows handed to FoundDuplicates. IDS_totalCount is the job's
    ''' processed-record count, set before the rows are read, so the two can be shown together as
    ''' progress.
    ''' </summary>
    Public IDS_curCount As Integer = 0
    Public IDS_totalCount As Integer = 0
    Public IDS_pullFields() As String

    ''' <summary>
    ''' Every ending path in this class sets this to True: job creation failure, batch success,
    ''' batch failure and KillSelect. Pollers should read IDS_Error after it turns True.
    ''' </summary>
    Public IDS_Done As Boolean = False
    Public IDS_startTime As DateTime = Now()
    Public IDS_ErrorMsg As String = ""
    Public IDS_Error As Boolean = False
    Public IDS_Status As String = ""
    Public IDS_STD_foundDupes As New FoundDuplicates
    Public IDS_BulkCsvName As String = ""
    Public IDS_IsBlankObjectExists As Boolean = False
    Public IDS_blankFields() As String

    ''' <summary>
    ''' Declared WithEvents so that bulkJ_BatchesDone can handle BatchesDone through a Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents BulkJob As New sfBulkDataJob
    ''' <summary>
    ''' Keeps the queued batch so that its id can be used to fetch the results once the batches
    ''' finish.
    ''' </summary>
    Dim batchQuery As New SfdcBulkDataObj.BatchInfo

    Public IDS_BulkLoadStatus As DTConstants.BulkLoadTableStatus = DTConstants.BulkLoadTableStatus.InProgress

    ''' <summary>
    ''' IDS_matchTable must be set first, because its reference is handed to FoundDuplicates here.
    ''' The call returns as soon as the thread starts.
    ''' </summary>
    Sub SelectIntoDupeSetClass()
        IDS_STD_foundDupes.MatchTable = IDS_matchTable
        sThread = New System.Threading.Thread(AddressOf SelectIntoBulkFile_sub)
        sThread.Name = "SelectIntoDataSet"
        sThread.Start()
    End Sub

    ''' <summary>
    ''' Abort only stops sThread. The CSV reading in bulkJ_BatchesDone is driven by the BatchesDone
    ''' event, not by this thread.
    ''' </summary>
    Sub KillSelect()
        sThread.Abort()
        IDS_Done = True
    End Sub



    ''' <summary>
    ''' Runs on sThread. It configures a CSV query job on IDS_inTable, creates it, queues
    ''' IDS_SqlString as a batch and starts the batch timer, then returns. Completion arrives
    ''' through BatchesDone.
    ''' </summary>
    Private Sub SelectIntoBulkFile_sub()

        IDS_Status = "Creating bulk job"
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Creating Bulk Job", "", "")

        BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.query
        BulkJob.CurrentJob.object = IDS_inTable
        BulkJob.CurrentJob.contentType = SfdcBulkDataObj.ContentType.CSV

        BulkJob.CreateJob()

        ' If the job cannot be created, no batch is queued and the failure is reported through the
        ' IDS_ flags only.
        If Not BulkJob.Success Then
            IDS_Error = True
            IDS_ErrorMsg = "Failed to create batch job"
            IDS_BulkLoadStatus = DTConstants.BulkLoadTableStatus.Failed
            IDS_Done = True
            Exit Sub
        End If

        IDS_Status = "Accessing Salesforce data via Bulk API"
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Accessing Salesforce data via Bulk API", "", "")
        batchQuery = BulkJob.addBatchQuery(IDS_SqlString)

        IDS_Status = "Waiting for Bulk API job to complete"
        BulkJob.StartBatchTimer()

    End Sub

    ''' <summary>
    ''' When BulkJob.Success is True, the results are written to a new temp file and the job is
    ''' closed. Each CSV row is then loaded, and IDS_Done is set only after the last row. When it is
    ''' False, the job is still closed and the failure is logged.
    ''' </summary>
    Private Sub bulkJ_BatchesDone() Handles BulkJob.BatchesDone
        If BulkJob.Success Then
            IDS_BulkCsvName = System.IO.Path.GetTempFileName
            IDS_Status = "Saving Salesforce data to disk"
            BulkJob.BatchQueryResultsToCsv(batchQuery.id, IDS_BulkCsvName, System.Text.Encoding.UTF8, ",")

            IDS_totalCount = BulkJob.JobDetails.numberRecordsProcessed

            IDS_Status = "Closing Bulk Job"

            System.Windows.Forms.Application.DoEvents()
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Closing Bulk Job", "", "")
            BulkJob.CloseJob()

            IDS_Status = "Finding potential duplicates"

            ' Headers are read before the loop so that each record can be read by column name.
            ' Case sensitivity is turned off before that.
            Dim sfdcCsv As New DataStreams.Csv.CsvReader(IDS_BulkCsvName)
            sfdcCsv.Settings.CaseSensitive = False
            sfdcCsv.ReadHeaders()

            ' An empty result file skips the loop and still reaches IDS_Done = True with
            ' IDS_curCount at 0.
            Do While sfdcCsv.ReadRecord = True
                IDS_STD_foundDupes.LoadSingleObjectFromCsv(sfdcCsv, IDS_blankFields, IDS_IsBlankObjectExists)
                IDS_curCount += 1
            Loop

            sfdcCsv.Close()

            IDS_Done = True
        Else
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "BulkLoadTable", IDS_inTable, "Bulk load failed.  Check output database or CSV file to see if all records loaded")
            StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
            IDS_Error = True
            IDS_ErrorMsg = "Batch job failed. Check Salesforce Bulk Job Monitor"
            BulkJob.CloseJob()
            IDS_BulkLoadStatus = DTConstants.BulkLoadTableStatus.Failed
            IDS_Done = True
        End If
    End Sub

End Class

''' <summary>
''' SOAP variant. Pages are requested with queryMoreAsync, and each page is loaded into
''' FoundDuplicates before the next page's callback may load its own.
''' </summary>
Public Class SelectIntoDupeSet
    Inherits sForceDT

    Dim sThread As System.Threading.Thread

    Public IDS_matchTable As DataTable


    Public IDS_inTable As String
    Public IDS_SqlString As String

    Public IDS_curCount As Integer
    Public IDS_totalCount As Integer
    Public IDS_pullFields() As String

    Public IDS_Done As Boolean = False
    Public IDS_startTime As DateTime = Now()
    Public IDS_ErrorMsg As String = ""
    Public IDS_Error As Boolean = False
    Public IDS_STD_foundDupes As New FoundDuplicates

    Public IDS_IsBlankObjectExists As Boolean = False
    Public IDS_blankFields() As String

    Sub SelectIntoDataSet()

        IDS_STD_foundDupes.MatchTable = IDS_matchTable


        sThread = New System.Threading.Thread(AddressOf SelectIntoDataSet_sub)
        sThread.Name = "SelectIntoDataSet"
        sThread.Start()

    End Sub

    ''' <summary>
    ''' Besides aborting the worker, stopLoad makes a pending queryMore callback drop the result set
    ''' and stop asking for more pages.
    ''' </summary>
    Sub killSelect()
        sThread.Abort()
        stopLoad = True
        IDS_Done = True
    End Sub

    ''' <summary>
    ''' Handles the first page. Its records are loaded synchronously before the next page is
    ''' requested, so that page never overlaps another fill.
    ''' </summary>
    Private Sub SfdcBindingQueryCompleted(ByVal sender As Object, ByVal e As salesforce.Sforce.queryCompletedEventArgs)

        If Not IsNothing(e.Error) Then
            StartupGlobals.DTGlobalLogFile.WriteException(e.Error, "Select into Dupeset")
            IDS_Error = True
            IDS_ErrorMsg = e.Error.Message
            queryDone = True
            DataLoadComplete()
            Exit Sub
        End If

        ' A query that matches nothing skips the fill; done is then True and the load finishes at
        ' once.
        If e.Result.size > 0 Then
            IDS_curCount += e.Result.records.Length
            fillDataSet(e.Result.records)

        End If

        IDS_totalCount = e.Result.size
        If e.Result.done = False Then
            sfdcBinding.queryMoreAsync(e.Result.queryLocator)
        Else
            queryDone = True
            DataLoadComplete()
        End If


    End Sub

    ''' <summary>
    ''' Handles each later page and counts it in queryCount. With queryCountCheckMem at 10,
    ''' IEEERemainder returns exactly 0 only on multiples of 10, for example on page 20, so
    ''' GC.Collect runs on every tenth page.
    ''' </summary>
    Private Sub SfdcBindingQueryMoreCompleted(ByVal sender As Object, ByVal e As salesforce.Sforce.queryMoreCompletedEventArgs)

        If Not IsNothing(e.Error) Then
            StartupGlobals.DTGlobalLogFile.WriteException(e.Error, "Select into Dupeset")
            IDS_Error = True
            IDS_ErrorMsg = e.Error.Message
            queryDone = True
            DataLoadComplete()
            Exit Sub
        End If

        IDS_curCount += e.Result.records.Length

        queryCount += 1
        If queryCountCheckMem > 0 Then
            Dim modQuery As Double = Math.IEEERemainder(queryCount, queryCountCheckMem)
            If modQuery.Equals(0) Then GC.Collect()
        End If

        ' Blocks this callback until the previous page's fillDataSet sets fillDone back to True,
        ' so two pages are never loaded at once.
        Do While fillDone = False
            System.Threading.Thread.Sleep(100)
        Loop

        If stopLoad = True Then
            IDS_STD_foundDupes = Nothing
            Exit Sub
        End If

        ' fillDone is cleared before the next page is requested. The next callback then waits
        ' while this page is loaded. On the last page, queryDone is set first, so fillDataSet ends
        ' the load itself.
        fillDone = False
        If e.Result.done = False Then
            sfdcBinding.queryMoreAsync(e.Result.queryLocator)
        Else
            queryDone = True
        End If

        fillDataSet(e.Result.records)

    End Sub

    ''' <summary>
    ''' Runs on sThread and prepares sfdcBinding. The URL and session id finally come from
    ''' StartupGlobals.globalSforce, which replaces the endpoint set above. The page size is
    ''' RetrieveMax.
    ''' </summary>
    Private Sub SelectIntoDataSet_sub()


        Dim header As New salesforce.Sforce.CallOptions
        Dim assignmentRuleHeader As New salesforce.Sforce.AssignmentRuleHeader

        header.client = "DemandTools/1.0"

        sfdcBinding.SessionHeaderValue = New salesforce.Sforce.SessionHeader
        sfdcBinding.CallOptionsValue = header

        If StartupGlobals.DTGlobalPrims.EndpointURL.Length > 0 Then
            sfdcBinding.Url = StartupGlobals.DTGlobalPrims.EndpointURL
        End If

        If StartupGlobals.DTGlobalPrims.UseDefaultAssignmentRule Then
            assignmentRuleHeader.useDefaultRule = True
            sfdcBinding.AssignmentRuleHeaderValue = assignmentRuleHeader

        Else
            sfdcBinding.AssignmentRuleHeaderValue = Nothing
        End If

        sfdcBinding.Url = StartupGlobals.globalSforce.Url
        sfdcBinding.SessionHeaderValue.sessionId = StartupGlobals.globalSforce.SessionHeaderValue.sessionId

        sfdcBinding.QueryOptionsValue = New salesforce.Sforce.QueryOptions
        sfdcBinding.QueryOptionsValue.batchSize = StartupGlobals.DTGlobalPrims.RetrieveMax
        sfdcBinding.QueryOptionsValue.batchSizeSpecified = True
        sfdcBinding.Timeout = StartupGlobals.DTGlobalPrims.WebServiceTimeOut

        IDS_Done = False

        ' The Try covers only registering the handlers and starting the call. Errors raised later
        ' arrive in the callbacks through e.Error.
        Try

            AddHandler sfdcBinding.queryCompleted, AddressOf SfdcBindingQueryCompleted
            AddHandler sfdcBinding.queryMoreCompleted, AddressOf SfdcBindingQueryMoreCompleted

            ' Returns immediately. The results come back through the two handlers, and this thread
            ' then ends.
            sfdcBinding.queryAsync(IDS_SqlString)

            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Select into dupeset: " & IDS_SqlString)

        Catch ex As System.Threading.ThreadAbortException
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Select into dupeset error: " & ex.Message)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Select into dupeset error", ex, 2)
            IDS_Error = True
            IDS_ErrorMsg = ex.Message
            IDS_Done = True
        Catch ex As System.Web.Services.Protocols.SoapException
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Select into dupeset error: " & ex.Message)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Select into dupeset error", ex, 2)
            IDS_Error = True
            IDS_ErrorMsg = ex.Message
            StartupGlobals.DTGlobalLogFile.WriteSoapException(ex, "Select")
            IDS_Done = True
        Catch ex As Exception
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Select into dupeset error: " & ex.Message)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Select into dupeset error", ex, 2)
            IDS_Error = True
            IDS_ErrorMsg = ex.Message
            StartupGlobals.DTGlobalLogFile.WriteException(ex, "Select")
            IDS_Done = True
        End Try

    End Sub

    ''' <summary>
    ''' Detaches both callbacks so that no further pages reach this instance, then signals the end
    ''' to pollers.
    ''' </summary>
    Private Sub DataLoadComplete()
        StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Select into dupeset data load complete")
        RemoveHandler sfdcBinding.queryCompleted, AddressOf SfdcBindingQueryCompleted
        RemoveHandler sfdcBinding.queryMoreCompleted, AddressOf SfdcBindingQueryMoreCompleted
        IDS_Done = True
    End Sub

    Dim sfdcBinding As New salesforce.sfdc90.SforceGzip
    ''' <summary>
    ''' Starts True so that the first queryMore callback does not wait. fillDataSet clears it while
    ''' a page loads.
    ''' </summary>
    Dim fillDone As Boolean = True
    Dim queryDone As Boolean = False

    Dim stopLoad As Boolean = False

    Dim queryCount As Integer = 0
    ''' <summary>
    ''' Controls how often, in queryMore pages, a garbage collection is forced; 0 or less turns it
    ''' off.
    ''' </summary>
    Dim queryCountCheckMem As Integer = 10




    ''' <summary>
    ''' fillDone stays False while a page is loading. A load that throws sets the error, stops the
    ''' paging and sets it back to True.
    ''' </summary>
    Sub fillDataSet(ByRef qResults() As salesforce.Sforce.sObject)
        Dim i As Integer


        ' The comparer makes key lookups ignore case, so the Contains("Id") check below also
        ' matches "ID" or "id".
        Dim icInstance As New caseInsensitiveComparer
        Dim singleEnt As New ListDictionary(icInstance)
        Dim singleAny() As Xml.XmlElement

        fillDone = False

        Try

            For Each singleResult As salesforce.Sforce.sObject In qResults
                singleAny = singleResult.Any
                ' One dictionary is reused for every record, so it is cleared before that record's
                ' fields are gathered.
                singleEnt.Clear()
                For i = 0 To singleAny.Length - 1
                    LoadDsXData(singleEnt, singleAny(i), IDS_pullFields, "")
                Next
                ' If the pulled fields did not include the Id, the record's Id is added from the
                ' sObject, so every loaded object has a key.
                If singleEnt.Contains("Id") = False Then
                    singleEnt.Add("Id", singleResult.Id)
                End If
                IDS_STD_foundDupes.loadSingleObject(singleEnt, IDS_blankFields, IDS_IsBlankObjectExists)
            Next

            ' Because the parameter is ByRef, the caller's reference to the page array is released
            ' as well.
            qResults = Nothing

            ' Set only when this page is the last one, so the load ends right after its records
            ' are stored.
            If queryDone = True Then
                DataLoadComplete()
            End If

            fillDone = True
        Catch ex As Exception
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Select into dupeset (FillDataSet) error: " & ex.Message)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("FillDataSet Error", ex, 2)
            IDS_Error = True
            IDS_ErrorMsg = ex.Message
            stopLoad = True
            fillDone = True
            DataLoadComplete()
        End Try
    End Sub

    ''' <summary>
    ''' An element with more than one child is treated as nested: its name and a dot are added to
    ''' the prefix, and children from index 1 onward are visited. An element Owner with children A,
    ''' B and C gives keys Owner.B and Owner.C.
    ''' </summary>
    Private Sub LoadDsXData(ByRef SingleEnt As ListDictionary, ByRef singleAny As Xml.XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "")
        Dim i As Integer
        If singleAny.ChildNodes.Count > 1 Then
            Dim NewPrefix As String = Prefix & singleAny.LocalName & "."
            For i = 1 To singleAny.ChildNodes.Count - 1
                LoadDsXData(SingleEnt, singleAny.ChildNodes(i), pullFields, NewPrefix)
            Next
        Else
            ' A leaf is kept only if its prefixed name is in pullFields. The first value stored
            ' under a key wins, so later duplicates are ignored.
            If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) And SingleEnt.Contains(Prefix & singleAny.LocalName) = False Then
                SingleEnt.Add(Prefix & singleAny.LocalName, singleAny.InnerText)
            End If
        End If

    End Sub

End Class

#Region "ICComparer"
Public Class caseInsensitiveComparer
    Implements System.Collections.IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Compares the string forms of both values, ignoring case, under the current culture. A
        ' result of 0 is what ListDictionary treats as the same key.
        Return System.String.Compare(x.ToString, y.ToString, True, System.Globalization.CultureInfo.CurrentCulture)
    End Function

End Class

Public Class caseInsensitiveComparerOLD
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Compares the same way as caseInsensitiveComparer.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Return System.String.Compare(x.ToString, y.ToString, True, System.Globalization.CultureInfo.CurrentCulture)
    End Function

End Class

#End Region
