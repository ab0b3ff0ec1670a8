' Holds leads to convert, keyed by lead id, and converts them through the Salesforce convertLead
' call on a background thread in batches of MaxConvertCount. ConvertLeads starts
' ConvertRecordsProcess, which can first convert one primary lead per shared lowercased account
' key and copy its account id and error state to the other leads with that key. It then queues
' each lead that is still neither successful nor in error and sends the queue batch by batch until
' it empties or Cancel is set. Afterwards it inserts follow-up tasks, updates opportunities for
' successful leads, flushes the log, sets Done and raises IsDone. Status, counters and the time
' estimate are updated by the worker thread as it goes.
Imports System.Threading
Imports salesforce.Sforce


Public Class LeadConvertDictionary
    Inherits DictionaryBase

    ''' <summary>
    ''' Batch size for every convertLead call, both in the pre-convert pass and in the main pass; it
    ''' also divides the group count, so it should be set before ConvertLeads runs.
    ''' </summary>
    Dim _mMaxConvertCount As Integer = 10
    ''' <summary>
    ''' Set only at the very end of ConvertRecordsProcess, after tasks, opportunity updates and the
    ''' log flush, just before IsDone is raised on the worker thread.
    ''' </summary>
    Public Done As Boolean = False
    Public Event IsDone()

    Private _binding As salesforce.sfdc90.SforceGzip

    Private _mergeThread As Thread

    Private _mCancel As Boolean = False
    Private _curStatus As String

    ''' <summary>
    ''' Starts at 1 and is incremented after each main batch; the task and opportunity phases reset
    ''' it to 0 and reuse it as a count of queued items.
    ''' </summary>
    Private _currentBatchNumber As Integer = 1
    Private _convertStartTime As DateTime
    Private _convertThread As Thread

    ''' <summary>
    ''' Lead ids queued for the main conversion pass; ConvertRequest consumes them from the front as
    ''' it builds each batch.
    ''' </summary>
    Dim _readyToMergeList As New ArrayList
    ''' <summary>
    ''' Starts at 1 and is recomputed by BuildReadyToMergeKeyList, then overwritten with the task
    ''' total and then the opportunity total in the later phases.
    ''' </summary>
    Dim _totalGroupCount As Integer = 1
    Dim _totalRecordCount As Integer = 0
    Dim _totalEstimatedTime As String = "Calculating"

    ''' <summary>
    ''' Maps a lowercased FinalMatchAccountKey to the FinalMatchCommonCompanyKey that groups every
    ''' lead added with that key.
    ''' </summary>
    Dim _FinalMatchKeyHash As New Hashtable

    Dim _useFinalMatchAccountKey As Boolean = False

    Dim _lastErrorCount As Integer = 0

    ''' <summary>
    ''' Add reads this for each lead as the lead is added, so it must be set before the leads are
    ''' added for their keys to be grouped.
    ''' </summary>
    Public Property UseFinalMatchAccountKey() As Boolean
        Get
            Return _useFinalMatchAccountKey
        End Get
        Set(ByVal Value As Boolean)
            _useFinalMatchAccountKey = Value
        End Set
    End Property

    Public ReadOnly Property TotalEstimatedTime() As String
        Get
            Return _totalEstimatedTime
        End Get
    End Property

    ''' <summary>
    ''' Each successful lead counts once for a completed task and once for an additional task, so
    ''' one lead adds up to 2; CreateTasksForLeads uses this as its progress total.
    ''' </summary>
    Public ReadOnly Property TasksToCreate() As Integer
        Get
            Dim returnVal As Integer = 0
            For Each sDTlc As SingleDemandToolsLeadToConvert In Dictionary.Values
                If sDTlc.Success Then
                    If sDTlc.CreateCompletedTask Then
                        returnVal += 1
                    End If
                    If sDTlc.CreateAdditionalTask Then
                        returnVal += 1
                    End If
                End If
            Next
            Return returnVal
        End Get
    End Property

    ''' <summary>
    ''' Counts successful leads flagged for an opportunity update; UpdateOpportunitiesForLeads also
    ''' requires a non-empty OpportunityId, so it may queue fewer than this.
    ''' </summary>
    Public ReadOnly Property OpportunitiesToUpdate() As Integer
        Get
            Dim returnVal As Integer = 0
            For Each sDTlc As SingleDemandToolsLeadToConvert In Dictionary.Values
                If sDTlc.Success Then
                    If sDTlc.OpportunityNeedsUpdating Then
                        returnVal += 1
                    End If
                End If
            Next
            Return returnVal
        End Get
    End Property

    ''' <summary>
    ''' Batch number times batch size, e.g. batch 2 at size 10 gives 20; during the task and
    ''' opportunity phases the batch number holds an item count instead.
    ''' </summary>
    Public ReadOnly Property CurrentRecordNumber() As Integer
        Get
            Return CurrentBatchNumber * MaxConvertCount
        End Get
    End Property

    Public ReadOnly Property TotalRecordCount() As Integer
        Get
            Return _totalRecordCount
        End Get
    End Property

    Public ReadOnly Property TotalGroupCount() As Integer
        Get
            Return _totalGroupCount
        End Get
    End Property

    Public ReadOnly Property CurrentBatchNumber() As Integer
        Get
            Return _currentBatchNumber
        End Get
    End Property

    Public ReadOnly Property ConvertStartTime() As Date
        Get
            Return _convertStartTime
        End Get
    End Property

    ''' <summary>
    ''' Must be set before ConvertLeads; if it is Nothing, the call in ConvertSingleBatch throws,
    ''' and the catch marks every lead in that batch as errored.
    ''' </summary>
    Public Property Binding() As salesforce.sfdc90.SforceGzip
        Get
            Return _binding
        End Get
        Set(ByVal Value As salesforce.sfdc90.SforceGzip)
            _binding = Value
        End Set
    End Property

    Public ReadOnly Property CountStatus() As String
        Get
            Return "Converting Batch: " & CurrentBatchNumber.ToString & " of " & CStr(TotalGroupCount)
        End Get
    End Property

    Public Property MaxConvertCount() As Integer
        Get
            Return _mMaxConvertCount
        End Get
        Set(ByVal Value As Integer)
            _mMaxConvertCount = Value
        End Set
    End Property

    Public Property CurrentStatus() As String
        Get
            Return _curStatus
        End Get
        Set(ByVal Value As String)
            _curStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Any assignment, including False, replaces the status text with the cancelling message; the
    ''' worker only tests the flag before each main batch.
    ''' </summary>
    Public Property Cancel() As Boolean
        Get
            Return _mCancel
        End Get
        Set(ByVal Value As Boolean)
            _curStatus = "Cancelling.... Please wait"
            _mCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Grouping happens only when UseFinalMatchAccountKey is on, MatchStep is 999 and the key is
    ''' non-empty; keys are lowercased, so "ABC" and "abc" share a group. The first lead seen with a
    ''' key becomes its primary and later ones are appended as additional lead ids. A duplicate
    ''' LeadId makes Dictionary.Add throw before any grouping, leaving the key table unchanged.
    ''' </summary>
    Public Sub Add(ByVal sDTlc As SingleDemandToolsLeadToConvert)
        Dictionary.Add(sDTlc.LeadId, sDTlc)
        If _useFinalMatchAccountKey AndAlso sDTlc.MatchStep.Equals(999) AndAlso sDTlc.FinalMatchAccountKey.Length > 0 Then
            If _FinalMatchKeyHash.ContainsKey(sDTlc.FinalMatchAccountKey.ToLower) Then
                CType(_FinalMatchKeyHash(sDTlc.FinalMatchAccountKey.ToLower), FinalMatchCommonCompanyKey).AdditionalLeadIds.Add(sDTlc.LeadId)
            Else
                Dim fmCckey As New FinalMatchCommonCompanyKey
                fmCckey.PrimaryLeadId = sDTlc.LeadId
                fmCckey.FinalMatchAccountKey = sDTlc.FinalMatchAccountKey.ToLower
                _FinalMatchKeyHash.Add(fmCckey.FinalMatchAccountKey.ToLower, fmCckey)
            End If
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal leadId As String) As SingleDemandToolsLeadToConvert
        Get
            Return CType(Dictionary(leadId), SingleDemandToolsLeadToConvert)
        End Get
    End Property

    ''' <summary>
    ''' Builds a new array in the inner table's key order; with no entries the upper bound of -1
    ''' gives an empty array.
    ''' </summary>
    Public ReadOnly Property ItemArray() As SingleDemandToolsLeadToConvert()
        Get
            Dim returnArray(Dictionary.Count - 1) As SingleDemandToolsLeadToConvert
            Dim itemIndex As Integer = 0
            For Each leadId As String In Dictionary.Keys
                returnArray(itemIndex) = Me(leadId)
                itemIndex += 1
            Next
            Return returnArray
        End Get
    End Property

    Public ReadOnly Property Values() As ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

    Public ReadOnly Property SuccessfullConversions() As Integer
        Get
            Dim returnInt As Integer = 0
            For Each sDTlc As SingleDemandToolsLeadToConvert In Dictionary.Values
                If sDTlc.Success Then returnInt += 1
            Next

            Return returnInt
        End Get
    End Property

    ''' <summary>
    ''' Drops keys with no additional leads, so a key used by a single lead is converted in the
    ''' normal batches instead of the pre-convert pass. Keys are copied to an array first because
    ''' removing from a Hashtable while enumerating its Keys throws; with an empty table the loop
    ''' does nothing.
    ''' </summary>
    Private Sub CleanFinalMatchAccountKeys()
        Dim FinalMatchKeys(_FinalMatchKeyHash.Count - 1) As String
        _FinalMatchKeyHash.Keys.CopyTo(FinalMatchKeys, 0)
        For i As Integer = FinalMatchKeys.Length - 1 To 0 Step -1
            If CType(_FinalMatchKeyHash(FinalMatchKeys(i)), FinalMatchCommonCompanyKey).AdditionalLeadIds.Count.Equals(0) Then
                _FinalMatchKeyHash.Remove(FinalMatchKeys(i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes up to MaxConvertCount ids from the front of the queue and builds one request array, or
    ''' returns Nothing when the queue is empty, which ends the main loop. num_to_return is the last
    ''' index: at size 10 with 25 queued, calls return 10, 10 and 5 requests, then Nothing.
    ''' </summary>
    Private Function ConvertRequest() As LeadConvert()
        If _readyToMergeList.Count = 0 Then
            Return Nothing
        Else
            Dim num_to_return As Integer = Math.Min(MaxConvertCount - 1, _readyToMergeList.Count - 1)
            Dim mergeReq(num_to_return) As LeadConvert
            Dim mConvert As LeadConvert
            Dim cSingleLead As SingleDemandToolsLeadToConvert
            For i As Integer = 0 To num_to_return
                cSingleLead = CType(Dictionary(_readyToMergeList(i)), SingleDemandToolsLeadToConvert)
                mConvert = New LeadConvert
                mConvert.leadId = cSingleLead.LeadId
                ' The account, contact and status fields are sent only when non-empty, leaving
                ' those request fields unset otherwise; an opportunity name is sent only when an
                ' opportunity is to be created.
                If cSingleLead.AccountId.Length > 0 Then mConvert.accountId = cSingleLead.AccountId
                If cSingleLead.ContactId.Length > 0 Then mConvert.contactId = cSingleLead.ContactId
                If cSingleLead.ConvertedStatus.Length > 0 Then mConvert.convertedStatus = cSingleLead.ConvertedStatus
                mConvert.doNotCreateOpportunity = cSingleLead.DoNotCreateOpportunity
                If cSingleLead.DoNotCreateOpportunity = False Then mConvert.opportunityName = cSingleLead.OpportunityName
                mConvert.overwriteLeadSource = cSingleLead.OverwriteLeadSource
                mConvert.ownerId = cSingleLead.OwnerId
                mConvert.sendNotificationEmail = cSingleLead.SendNotificationEmail
                mergeReq(i) = mConvert
            Next
            ' Removing the consumed ids is what advances the queue; without it every call would
            ' return the same leads.
            _readyToMergeList.RemoveRange(0, num_to_return + 1)
            Return mergeReq
        End If
    End Function

    ''' <summary>
    ''' Queues only leads that are neither successful nor in error, so leads failed by
    ''' ProcessExceptionError and additional leads that inherited their primary's error are left
    ''' out.
    ''' </summary>
    Private Sub BuildReadyToMergeKeyList()
        _readyToMergeList.Clear()
        For Each singleLead As SingleDemandToolsLeadToConvert In Dictionary.Values
            If singleLead.Success = False AndAlso singleLead.HasError = False Then
                _readyToMergeList.Add(singleLead.LeadId)
            End If
        Next
        ' \ is integer division, rounded up by adding MaxConvertCount - 1 first. For example, 25
        ' leads at 10 per batch give 3, and no leads give 0.
        _totalGroupCount = (_readyToMergeList.Count + MaxConvertCount - 1) \ MaxConvertCount
        ' Counts only the queued leads, not every entry in the dictionary.
        _totalRecordCount = _readyToMergeList.Count
    End Sub

    ''' <summary>
    ''' Returns at once; the work runs on a new thread, and callers learn of completion through Done
    ''' or IsDone. The start time is taken here, so the time estimate includes the pre-convert pass.
    ''' </summary>
    Public Sub ConvertLeads()
        _convertStartTime = Now
        _convertThread = New Thread(AddressOf ConvertRecordsProcess)
        _convertThread.Name = "ConvertThread"
        _convertThread.Start()
    End Sub

    ''' <summary>
    ''' Converts the primary lead of each remaining key, in batches of MaxConvertCount, before any
    ''' other lead, so that the primary's account id can later be copied to the other leads of its
    ''' key.
    ''' </summary>
    Private Sub PreConvertFinalMatchLeads()
        Dim batchCounter As Integer = 0
        Dim l As LeadConvert
        Dim reqs() As LeadConvert = Nothing
        Dim ress() As LeadConvertResult = Nothing

        Dim lResultList As New ArrayList
        Dim cSingleLead As SingleDemandToolsLeadToConvert
        Dim CckObj As FinalMatchCommonCompanyKey

        For Each CckString As String In _FinalMatchKeyHash.Keys
            CckObj = CType(_FinalMatchKeyHash(CckString), FinalMatchCommonCompanyKey)
            cSingleLead = CType(Dictionary(CckObj.PrimaryLeadId), SingleDemandToolsLeadToConvert)
            l = New LeadConvert
            l.leadId = cSingleLead.LeadId
            If cSingleLead.AccountId.Length > 0 Then l.accountId = cSingleLead.AccountId
            If cSingleLead.ContactId.Length > 0 Then l.contactId = cSingleLead.ContactId
            If cSingleLead.ConvertedStatus.Length > 0 Then l.convertedStatus = cSingleLead.ConvertedStatus
            l.doNotCreateOpportunity = cSingleLead.DoNotCreateOpportunity
            If cSingleLead.DoNotCreateOpportunity = False Then l.opportunityName = cSingleLead.OpportunityName
            l.overwriteLeadSource = cSingleLead.OverwriteLeadSource
            l.ownerId = cSingleLead.OwnerId
            l.sendNotificationEmail = cSingleLead.SendNotificationEmail

            ' ReDim Preserve grows the array by one slot per lead; after a batch is sent the
            ' counter returns to 0, so the next ReDim shrinks the array to one slot and no request
            ' is sent twice. With size 10 and 23 keys, batches of 10, 10 and 3 go out.
            ReDim Preserve reqs(batchCounter)
            reqs(batchCounter) = l
            batchCounter += 1

            If batchCounter >= MaxConvertCount Then
                'Try the batch
                ConvertSingleBatch(reqs, ress, "Converting Unique Final Match Leads")
                batchCounter = 0
            End If
        Next

        ' Sends the last partial batch, whose array is exactly batchCounter long.
        If batchCounter > 0 Then
            ConvertSingleBatch(reqs, ress, "Converting Unique Final Match Leads")
        End If

    End Sub

    ''' <summary>
    ''' Copies the primary's AccountId, HasError and ErrorMsg onto each additional lead of its key.
    ''' ConvertRequest then sends that account id, so those leads are converted into the same
    ''' account; if the primary failed, they inherit its error and BuildReadyToMergeKeyList skips
    ''' them.
    ''' </summary>
    Private Sub PopulateFinalMatchLeadAccountIds()
        Dim cSingleLead As SingleDemandToolsLeadToConvert
        Dim CckObj As FinalMatchCommonCompanyKey

        For Each CckString As String In _FinalMatchKeyHash.Keys
            CckObj = CType(_FinalMatchKeyHash(CckString), FinalMatchCommonCompanyKey)
            cSingleLead = CType(Dictionary(CckObj.PrimaryLeadId), SingleDemandToolsLeadToConvert)
            If CckObj.AdditionalLeadIds.Count > 0 Then
                For Each leadId As String In CckObj.AdditionalLeadIds
                    Dim sLTP As SingleDemandToolsLeadToConvert = CType(Dictionary(leadId), SingleDemandToolsLeadToConvert)
                    sLTP.AccountId = cSingleLead.AccountId
                    sLTP.HasError = cSingleLead.HasError
                    sLTP.ErrorMsg = cSingleLead.ErrorMsg
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' The result array is passed ByRef so the caller's variable receives it; on an exception it is
    ''' set to Nothing, so results are processed only after a successful call, and the whole batch
    ''' is marked failed instead.
    ''' </summary>
    Private Sub ConvertSingleBatch(ByRef LeadConvertReq As LeadConvert(), ByRef LeadConvertRes As LeadConvertResult(), ByVal StatusTxt As String)
        Try
            CurrentStatus = StatusTxt
            LeadConvertRes = Binding.convertLead(LeadConvertReq)
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Convert", "Lead", "Exception: " & ex.Message)
            ProcessExceptionError(LeadConvertReq, ex.Message)
            LeadConvertRes = Nothing
        End Try

        If Not IsNothing(LeadConvertRes) Then
            ProcessConvertResults(LeadConvertRes)
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters: key cleanup, primary conversion and copying of account ids all
    ''' run before the queue is built, because the queue depends on the flags those steps set.
    ''' </summary>
    Private Sub ConvertRecordsProcess()

        'We want to go through and make sure that all unique FinalMatchAccountKeys are converted before any others
        If _useFinalMatchAccountKey Then
            CleanFinalMatchAccountKeys()
            'Pre-Convert leads that match unique FinalMatchAccountKeys
            PreConvertFinalMatchLeads()
            'Assign AccountIds for subsequent leads with same FinalMatchAccountKey
            PopulateFinalMatchLeadAccountIds()
        End If

        CurrentStatus = "Converting Leads"
        Application.DoEvents()

        BuildReadyToMergeKeyList()
        Dim req As LeadConvert() = ConvertRequest()
        Dim req_res As LeadConvertResult() = Nothing

        ' Cancel is tested only before each batch, so the batch in progress always finishes.
        While Cancel = False And Not IsNothing(req)
            ConvertSingleBatch(req, req_res, "Converting Batch: " & _currentBatchNumber.ToString & " of " & CStr(TotalGroupCount))
            req = ConvertRequest()
            ' The estimate runs before the counter is incremented, so CurrentBatchNumber equals
            ' the number of batches finished at that point.
            CalculateTimeRemaining()
            _currentBatchNumber += 1
        End While

        'Show 'Done' or 'Cancelled'
        _totalEstimatedTime = ""
        If Cancel Then CurrentStatus = "Cancelled" Else CurrentStatus = "Done"

        ' Task creation and opportunity updates still run after a cancel, covering the leads that
        ' succeeded before it.
        CreateTasksForLeads()

        UpdateOpportunitiesForLeads()

        DTGlobalLogFile.ForceWriteLog()

        Done = True
        RaiseEvent IsDone()

    End Sub

    ''' <summary>
    ''' Matches each result to its lead by leadId; the dictionary returns Object, so convertresult
    ''' is set on the stored lead through late binding.
    ''' </summary>
    Private Sub ProcessConvertResults(ByRef convRes As LeadConvertResult())
        For Each cr As LeadConvertResult In convRes
            Dictionary(cr.leadId).convertresult = cr
        Next
    End Sub

    ''' <summary>
    ''' Runs when the whole convertLead call throws: each lead in the request gets one log entry,
    ''' one error count increment and the exception text, and is marked failed so later passes skip
    ''' it.
    ''' </summary>
    Private Sub ProcessExceptionError(ByVal lr As LeadConvert(), ByVal exMsg As String)
        For Each m As LeadConvert In lr
            DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Convert", "Lead", exMsg)
            DTGlobalLogFile.IncrementErrorCount()
            Dim sfLead As SingleDemandToolsLeadToConvert = Dictionary(m.leadId)
            sfLead.Success = False
            sfLead.HasError = True
            sfLead.ErrorMsg = "Exception error: " & exMsg
        Next
    End Sub

    ''' <summary>
    ''' Scales elapsed time by total batches over finished batches, then subtracts the time already
    ''' spent. For example, 2 minutes after batch 1 of 3 gives 6 minutes in total and "4:00" left;
    ''' minutes are truncated and seconds are padded to two digits.
    ''' </summary>
    Private Sub CalculateTimeRemaining()
        Dim timeTaken As TimeSpan = Now.Subtract(_convertStartTime)
        Dim estimatedTotal As TimeSpan = TimeSpan.FromTicks((timeTaken.Ticks * TotalGroupCount) / CurrentBatchNumber)
        Dim timeLeft As TimeSpan = estimatedTotal.Subtract(timeTaken)
        _totalEstimatedTime = CInt(Math.Truncate(timeLeft.TotalMinutes)) & ":" & timeLeft.Seconds.ToString("00")
    End Sub

    ''' <summary>
    ''' Resets the progress counters for this phase, adds one update per successful lead that needs
    ''' one and has an OpportunityId, then calls forceUpdate once after all updates are added.
    ''' </summary>
    Private Sub UpdateOpportunitiesForLeads()
        _currentBatchNumber = 0
        _totalGroupCount = OpportunitiesToUpdate
        If _totalGroupCount > 0 Then
            CurrentStatus = "Updating Opportunities"
            Dim batUp As New sForceDT.BatchUpdateObjects
            batUp.tableName = "Opportunity"
            Dim updateFields() As String = Nothing
            Dim updateData() As String = Nothing
            For Each sLead As SingleDemandToolsLeadToConvert In Dictionary.Values
                If sLead.Success AndAlso sLead.OpportunityNeedsUpdating AndAlso sLead.OpportunityId.Length > 0 Then
                    ' The lead's method is handed the shared field and value arrays to fill for
                    ' that lead before each addUpdateObject call.
                    sLead.OpportunityUpdateFieldsAndData(updateFields, updateData)
                    batUp.addUpdateObject(sLead.OpportunityId, updateFields, updateData, Nothing, "")
                    _currentBatchNumber += 1
                End If
            Next
            batUp.forceUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the opportunity phase: the counters are reset, and each
    ''' successful lead may add a completed task and an extra task, with forceInsert called once at
    ''' the end. The log's error count is recorded before any insert.
    ''' </summary>
    Private Sub CreateTasksForLeads()
        _currentBatchNumber = 0
        _totalGroupCount = TasksToCreate
        _lastErrorCount = DTGlobalLogFile.ErrorCount
        If _totalGroupCount > 0 Then
            CurrentStatus = "Creating Tasks"
            Dim batIn As New sForceDT.BatchInsertObjects
            batIn.tableName = "Task"
            Dim inserteFields() As String = Nothing
            Dim insertData() As String = Nothing
            For Each sLead As SingleDemandToolsLeadToConvert In Dictionary.Values
                If sLead.Success Then
                    If sLead.CreateCompletedTask Then
                        sLead.CreateCompletedTaskFieldsAndData(inserteFields, insertData)
                        batIn.addInsertObject(inserteFields, insertData, Nothing, "")
                        _currentBatchNumber += 1
                    End If
                    If sLead.CreateAdditionalTask Then
                        sLead.CreateExtraTaskFieldsAndData(inserteFields, insertData)
                        batIn.addInsertObject(inserteFields, insertData, Nothing, "")
                        _currentBatchNumber += 1
                    End If
                End If
            Next
            batIn.forceInsert()
        End If
    End Sub

End Class
