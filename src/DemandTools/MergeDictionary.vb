' Holds merge groups keyed by group name, each a master record with its slave records and field
' values, and runs Salesforce merge calls over them in batches on a background thread.
' MergeRecords starts the thread. MergeRecordsProcess then builds each batch through the
' MergeRequest property, sends it with Binding.merge, and hands the results to
' ProcessMergeResults. That method writes the outcome back onto the groups and can reassign owners
' of related records or undelete and rename merged records. Results reach their groups through a
' master-id index that Add and AddCheck maintain. Status text, batch counters and Done/IsDone
' report progress, and the summary properties and SaveChangesToFile report results afterwards.
Imports salesforce
Imports salesforce.sfdc90
Imports RallaRex

Public Class MergeDictionary
  Inherits DictionaryBase

  ''' <summary>
  ''' Upper limit on merge requests per batch; MergeRequest stops collecting groups once this many
  ''' are gathered.
  ''' </summary>
  Private _maxMergeCount As Integer = 5
  Private _objectType As String = String.Empty
  ''' <summary>
  ''' Maps each master record id to its group name, so a merge result can be traced back to its
  ''' group; filled only by Add and AddCheck.
  ''' </summary>
  Private _masterIdHash As New Hashtable
  Private _binding As SforceGzip
  Private _mergeThread As System.Threading.Thread
  ''' <summary>
  ''' Set to True on the merge thread just before IsDone is raised, for callers that poll instead of
  ''' handling the event.
  ''' </summary>
  Public Done As Boolean = False
  ''' <summary>
  ''' Raised on the background merge thread, not the caller's thread, so handlers that touch UI must
  ''' marshal the call themselves.
  ''' </summary>
  Public Event IsDone()
  Private _curStatus As String

  ''' <summary>
  ''' Starts at 1 and is incremented after every batch, so during a batch it holds that batch's
  ''' 1-based number.
  ''' </summary>
  Private _currentBatchNumber As Integer = 1

  'Cache collections - just incase someone wants to make one call over and over
  Private _masterOwnerIdHash As Hashtable = Nothing
  Private _successfullSlavesHash As Hashtable = Nothing
  Private _successfullmastersHash As Hashtable = Nothing

  ''' <summary>
  ''' Stays 0 until the merge thread starts and fills it from EstimatedTotalMergeCount.
  ''' </summary>
  Private _estimateMergeCount As Integer = 0
  Public ReadOnly Property MasterOwnerIdHash() As Hashtable
    Get
      ' Built once on first read and then kept; ReassignOwnerIds are filled as results arrive, so
      ' a read before merging ends caches a partial map. When two groups list the same related id,
      ' the first group enumerated supplies the owner.
      If IsNothing(_masterOwnerIdHash) Then
        _masterOwnerIdHash = New Hashtable
        Dim tSMR As SingleMergeRequest
        For Each tSMR In Me.Values
          If Not IsNothing(tSMR.ReassignOwnerIds) Then
            For Each tStr As String In tSMR.ReassignOwnerIds
              If Not _masterOwnerIdHash.ContainsKey(tStr) Then
                _masterOwnerIdHash.Add(tStr, tSMR.MasterOwnerId)
              End If
            Next
          End If
        Next
      End If
      Return _masterOwnerIdHash
    End Get
  End Property
  Public Property Binding() As SforceGzip
    Get
      Return _binding
    End Get
    Set(ByVal Value As SforceGzip)
      _binding = Value
    End Set
  End Property
  Public Property MaxMergeCount() As Integer
    Get
      Return _maxMergeCount
    End Get
    Set(ByVal Value As Integer)
      _maxMergeCount = Value
    End Set
  End Property
  Public Property ObjectType() As String
    Get
      Return _objectType
    End Get
    Set(ByVal Value As String)
      _objectType = Value
    End Set
  End Property
  Public Property CurrentStatus As String
    Get
      Return _curStatus
    End Get
    Set(value As String)
      _curStatus = value
    End Set
  End Property

  ''' <summary>
  ''' Checked only between batches in MergeRecordsProcess, so a batch already sent finishes before
  ''' cancellation takes effect.
  ''' </summary>
  Private _mCancel As Boolean = False

  ''' <summary>
  ''' When True, ProcessMergeResults undeletes each batch's merged records and prefixes their
  ''' RenameField value with RenamePrefix.
  ''' </summary>
  Public RenameSlaves As Boolean
  Public RenameField As String = "Name"
  Public RenamePrefix As String = "Delete***"

  Private _reassigneOwnerShipTable As DataTable = Nothing
  Private _reassigneOwnerUsed As Boolean = False
  Private _reassigneOwnerListing As New ArrayList
  Public WriteOnly Property ReassigneOwnerShipTable() As DataTable
    Set(ByVal Value As DataTable)
      ' The table needs a boolean Use column; Select("Use") returns rows where it is True, and
      ' ownership reassignment runs only if at least one exists. Assigning Nothing throws on the
      ' Select call.
      _reassigneOwnerShipTable = Value
      'Recalculate whether ownership reassignment is used
      If _reassigneOwnerShipTable.Select("Use").Length > 0 Then
        _reassigneOwnerUsed = True
      Else
        _reassigneOwnerUsed = False
      End If
    End Set
  End Property

  Public ReadOnly Property ReassignOwnerUsed() As Boolean
    Get
      Return _reassigneOwnerUsed
    End Get

  End Property

  ''' <summary>
  ''' Filled by ReassignOwnershipSingleBatch with one OwnerChange per record whose owner update was
  ''' queued; entries are only ever added.
  ''' </summary>
  Public ReadOnly Property ReassignOwnerListing() As ArrayList
    Get
      Return _reassigneOwnerListing
    End Get

  End Property
  Public Property Cancel() As Boolean
    Get
      Return _mCancel
    End Get
    Set(ByVal Value As Boolean)
      ' Any assignment, including False, replaces the status text.
      _curStatus = "Cancelling.... Please wait"
      _mCancel = Value
    End Set
  End Property

  Private _mergeStartTime As Date
  Public ReadOnly Property MergeTimeLeft As String
    Get
      Dim elapsedTime As TimeSpan
      ' Example: 60 s elapsed, an estimate of 10 batches and batch number 2.
      elapsedTime = DateAndTime.Now - _mergeStartTime
      Try
        Dim testTime As TimeSpan
        ' Projects total time as elapsed × estimate ÷ batch number, then subtracts elapsed: 60000
        ' × 10 ÷ 2 − 60000 = 240000 ms, shown as 00:04:00.
        testTime = TimeSpan.FromMilliseconds(CLng(elapsedTime.TotalMilliseconds * Me._estimateMergeCount / _currentBatchNumber - elapsedTime.TotalMilliseconds))
        ' Only hours, minutes and seconds are formatted, so whole days do not appear.
        Return testTime.Hours.ToString("00") & ":" & testTime.Minutes.ToString("00") & ":" & testTime.Seconds.ToString("00")
      Catch ex As Exception
        Return "unknown"
      End Try
    End Get
  End Property

  Public Sub Add(ByVal smr As SingleMergeRequest)
    ' Both tables use Hashtable.Add, so a duplicate group name or master id throws. The group is
    ' inserted first, so a duplicate master id leaves the group added without an index entry.
    Dictionary.Add(smr.GroupName, smr)
    _masterIdHash.Add(smr.MasterId, smr.GroupName)
    CurrentStatus = "Adding merge information group " & smr.GroupName
  End Sub
  Public Sub Add(ByVal groupName As String, ByVal masterId As String, ByVal masterOwnerId As String, ByVal slaves() As String, ByVal flist() As String, ByVal dlist() As String, ByVal nlist() As String)
    Dim tSMR As New SingleMergeRequest
    tSMR.GroupName = groupName
    tSMR.MasterId = masterId
    tSMR.MasterOwnerId = masterOwnerId

    Dim tCtr As Integer
    ' An empty slaves array has UBound -1, so no slaves are added. Flist and Dlist are kept
    ' parallel: Dlist(i) is the value for field Flist(i).
    For tCtr = 0 To UBound(slaves)
      tSMR.Slaves.Add(slaves(tCtr), New SingleSlave(slaves(tCtr)))
    Next


    tSMR.Flist = flist
    tSMR.Dlist = dlist
    tSMR.Nlist = nlist

    Add(tSMR)

  End Sub
  Public Sub AddCheck(ByVal smr As SingleMergeRequest)
    ' This replaces a group with the same name and records its master id in _masterIdHash.
    If IsNothing(Dictionary(smr.GroupName)) Then
      Dictionary.Add(smr.GroupName, smr)
    Else
      Dictionary(smr.GroupName) = smr
    End If
    ' Indexer assignment adds or overwrites, so a repeated master id is remapped to the new group
    ' instead of throwing as Add does.
    _masterIdHash(smr.MasterId) = smr.GroupName
  End Sub
  Public Sub Remove(ByVal groupName As String)
    ' Only the group entry is removed; its master id mapping stays in _masterIdHash.
    Dictionary.Remove(groupName)
  End Sub
  Default Public ReadOnly Property Item(ByVal groupName As String) As SingleMergeRequest
    Get
      Return Dictionary(groupName)
    End Get
  End Property

  Public ReadOnly Property Values() As ICollection
    Get
      Return Dictionary.Values
    End Get
  End Property
  Public ReadOnly Property ItemByMasterId(ByVal masterId As String) As SingleMergeRequest
    Get
      ' Two lookups, master id to group name and then group name to request. An unknown master id
      ' gives a Nothing key, which the Hashtable indexer rejects with an exception.
      Return Dictionary(_masterIdHash(masterId))
    End Get
  End Property
  Public ReadOnly Property ItemArray() As SingleMergeRequest()
    Get
      ' Order follows the Hashtable's key enumeration, not insertion order; an empty dictionary
      ' gives a zero-length array.
      Dim tItems(Dictionary.Count - 1) As SingleMergeRequest
      Dim tCtr As Integer = 0

      Dim tKey As String
      For Each tKey In Dictionary.Keys
        tItems(tCtr) = Item(tKey)
        tCtr += 1
      Next
      Return tItems
    End Get
  End Property

  Public ReadOnly Property SuccessfullMastersHash() As Hashtable
    Get
      ' Cached on first read like MasterOwnerIdHash; keys and values are both the master id.
      If IsNothing(_successfullmastersHash) Then
        _successfullmastersHash = New Hashtable
        Dim tSMR As SingleMergeRequest
        For Each tSMR In Me.Values
          If tSMR.Success Then
            _successfullmastersHash.Add(tSMR.MasterId, tSMR.MasterId)
          End If
        Next
      End If
      Return _successfullmastersHash
    End Get
  End Property
  Public ReadOnly Property SuccessfullSlavessHash() As Hashtable
    Get
      ' A group qualifies only with both Processing and Success set, and its master id is added
      ' alongside its slaves. An id repeated across groups makes Hashtable.Add throw.
      If IsNothing(_successfullSlavesHash) Then
        _successfullSlavesHash = New Hashtable
        Dim tSMR As SingleMergeRequest
        For Each tSMR In Me.Values
          If tSMR.Processing And tSMR.Success And Not IsNothing(tSMR.SuccessfulSlaves) Then
            Dim tStr As String
            For Each tStr In tSMR.SuccessfulSlaves
              If Not IsNothing(tStr) Then
                _successfullSlavesHash.Add(tStr, tStr)
              End If
            Next
            _successfullSlavesHash.Add(tSMR.MasterId, tSMR.MasterId)
          End If
        Next
      End If
      Return _successfullSlavesHash

    End Get
  End Property
  Public ReadOnly Property SuccessfullSlaves() As String()
    Get
      ' Stays Nothing if no group has a SuccessfulSlaves array, so callers must check for Nothing
      ' rather than an empty array.
      Dim tResults() As String = Nothing
      Dim tArray As String()
      For Each tSMR As SingleMergeRequest In Values
        tArray = tSMR.SuccessfulSlaves
        If Not IsNothing(tArray) Then
          util.arrayStringCopy(tArray, tResults)
        End If
      Next
      Return tResults
    End Get

  End Property

  Public ReadOnly Property SuccessfullMasters() As String()
    Get
      ' Nothing when no group succeeded; otherwise it grows by one element per successful master.
      Dim tResults() As String = Nothing
      Dim tCtr As Integer = 0
      For Each tSMR As SingleMergeRequest In Values
        If tSMR.Success Then
          ReDim Preserve tResults(tCtr)
          tResults(tCtr) = tSMR.MasterId
          tCtr += 1
        End If
      Next
      Return tResults
    End Get

  End Property
  Public ReadOnly Property SuccessfullMasterCount() As Integer
    Get
      Dim tCtr As Integer = 0
      For Each tSMR As SingleMergeRequest In Values
        If tSMR.Success Then
          tCtr += 1
        End If
      Next
      Return tCtr

    End Get
  End Property
  ReadOnly Property SuccessfullSlaveCount() As Integer
    Get
      Dim tCount As Integer = 0
      For Each tSMR As SingleMergeRequest In Values
        If tSMR.Success Then
          tCount += tSMR.SuccessfulSlaveCount
        End If
      Next
      Return tCount
    End Get
  End Property

  ReadOnly Property CurrentBatchNumber() As Integer
    Get
      Return _currentBatchNumber
    End Get
  End Property
  ReadOnly Property TotalMergeGroupsCount() As Integer
    Get
      ' Returns the estimate from EstimatedTotalMergeCount, which the status text shows as the
      ' total batch count, not Dictionary.Count.
      Return _estimateMergeCount
    End Get
  End Property

  ReadOnly Property AreThereSlaveOwnerChanges() As Boolean
    Get
      For Each tSMR As SingleMergeRequest In Values
        ' Returns True at the first merged slave, in a group that did not fail, whose owner
        ' differs from its master's owner; False when none qualify.
        If Not tSMR.Failed Then
          For Each tGrunt As SingleSlave In tSMR.Slaves.Values
            If Not tGrunt.OwnerId.Equals(tSMR.MasterOwnerId) And tGrunt.Success Then
              Return True
            End If
          Next
        End If
      Next
      Return False
    End Get
  End Property
  Public Sub SaveChangesToFile(ByVal fileName As String)
    'Creates an update file of changes that were made to the dataset
    'We NEED to make sure to keep their new matching columns in the output too

    'Different than the merge record dump - as we only want to show actual changes in field values
    Dim newDb As New DataSet
    Dim columnNames() As String

    ' Column list is Id plus every field any group sets, so all rows share one schema.
    columnNames = GetUniqueFieldsChanged()

    sfUtility.BuildDumpDataTable(newDb, Me.ObjectType, columnNames, "")
    Dim newDr As DataRow
    Dim newDt As DataTable = newDb.Tables(Me.ObjectType)

    For Each tSMR As SingleMergeRequest In Values
      If Not IsNothing(tSMR.Flist) Then
        If tSMR.Flist.Length > 0 Then
          ' One row per group with a non-empty Flist, keyed by master id; columns this group does
          ' not set stay unset.
          newDr = newDt.NewRow
          newDr.Item("Id") = tSMR.MasterId
          Dim tCtr As Integer
          For tCtr = 0 To tSMR.Flist.Length - 1
            newDr.Item(tSMR.Flist(tCtr)) = tSMR.Dlist(tCtr)
          Next
          newDt.Rows.Add(newDr)
        End If
      End If
    Next

    newDt.AcceptChanges()

    Dim dte = New DataTableExporter
    dte.FileName = fileName
    dte.dataTable = newDt
    dte.saveData
  End Sub
  Private Function GetUniqueFieldsChanged() As String()
    ' Example: Flists {"Name","Phone"} and {"Phone","Fax"} give {"Id","Name","Phone","Fax"};
    ' Distinct keeps first-seen order and compares case-sensitively.
    Dim result As String() = {"Id"}
    For Each tSMR As SingleMergeRequest In Values
      If Not IsNothing(tSMR.Flist) Then
        result = result.Concat(tSMR.Flist).Distinct().ToArray
      End If
    Next

    Return result
  End Function
  ''' <summary>
  ''' Called per batch from ProcessMergeResults with that batch's merged ids; UndeleteRename does
  ''' the same for every successful slave at once.
  ''' </summary>
  Public Sub UndeleteRenameSingleBatch(ByVal slaveIds() As String, ByVal nameField As String, Optional ByVal preFix As String = "Delete***")

    'Undelete the slaves
    If slaveIds.Length = 0 Then
      Exit Sub
    End If

    Dim localSf As New sForceDT
    _curStatus = "Undeleting non-master records"

    ' The array UnDelete returns is later passed as the id list to RetreiveIntoDataSet, so only
    ' records it lists get renamed; a Nothing result skips the rename.
    Dim lErrors() As String = localSf.UnDelete(slaveIds)

    If IsNothing(lErrors) Then
      Exit Sub
    Else
      _curStatus = "Prefixing non-masters for field: " & nameField & " with prefix: " & preFix
      Dim batchUpdater As New sForceDT.BatchUpdateObjects

      Dim updateFields() As String = {nameField}
      Dim updateValues(0) As String
      Dim retrieveFields() As String = {"id", nameField}
      Dim softTypes(1) As Integer

      batchUpdater.tableName = Me.ObjectType
      Dim ds As DataSet = sfUtility.BuildDumpDataSet("tempRenameLoad", Me.ObjectType, retrieveFields, softTypes)
      localSf.RetreiveIntoDataSet(ds, util.strArray2CSV(retrieveFields, ",", "", "", ""), Me.ObjectType, lErrors, "")
      Dim tDr As DataRow
      For Each tDr In ds.Tables(Me.ObjectType).Rows
        ' Example: a Name of "Acme" with the default prefix becomes "Delete***Acme". Updates are
        ' only queued here and are sent by forceUpdate.
        updateValues(0) = preFix & util.DbVarAsString(tDr.Item(nameField))
        batchUpdater.addUpdateObject(CType(tDr.Item("id"), String), updateFields, updateValues, Nothing, "")
      Next
      batchUpdater.forceUpdate()
    End If

  End Sub
  Public Sub UndeleteRename(ByVal nameField As String, Optional ByVal preFix As String = "Delete***")

    'Undelete the slaves
    Dim localSf As New sForceDT
    Dim lErrors() As String
    Dim sourceIds() As String
    ' Gathers merged ids from all groups at once; if none exist, Nothing is passed to UnDelete.
    sourceIds = SuccessfullSlaves

    _curStatus = "Undeleting non-master records"
    lErrors = localSf.UnDelete(sourceIds)

    If IsNothing(lErrors) Then
      Exit Sub
    Else
      _curStatus = "Prefixing non-masters for field: " & nameField & " with prefix: " & preFix
      Dim batchUpdater As New sForceDT.BatchUpdateObjects

      Dim updateFields() As String = {nameField}
      Dim updateValues(0) As String
      Dim retrieveFields() As String = {"id", nameField}
      Dim softTypes(1) As Integer

      batchUpdater.tableName = Me.ObjectType
      Dim ds As DataSet = sfUtility.BuildDumpDataSet("tempRenameLoad", Me.ObjectType, retrieveFields, softTypes)
      localSf.RetreiveIntoDataSet(ds, util.strArray2CSV(retrieveFields, ",", "", "", ""), Me.ObjectType, lErrors, "")
      Dim tDr As DataRow
      For Each tDr In ds.Tables(Me.ObjectType).Rows
        updateValues(0) = preFix & util.DbVarAsString(tDr.Item(nameField))
        batchUpdater.addUpdateObject(CType(tDr.Item("id"), String), updateFields, updateValues, Nothing, "")
      Next
      batchUpdater.forceUpdate()

    End If

  End Sub

  Private Function EstimatedTotalMergeCount() As Integer
    ' The estimator receives the batch cap and each group's slave count; its MergeCount feeds the
    ' status text and MergeTimeLeft.
    Dim mt As New MergeTimeEstimator
    mt.BatchSize = Me._maxMergeCount
    For Each tSMR As SingleMergeRequest In Values
      mt.AddMultiMerge(tSMR.SlaveCount)
    Next
    Return mt.MergeCount
  End Function

  Public Sub MergeRecords()
    ' Start time is recorded before the thread starts so MergeTimeLeft measures from this call.
    ' The method returns immediately, and progress shows through CurrentStatus, Done and IsDone.
    _mergeStartTime = DateAndTime.Now()
    _mergeThread = New Threading.Thread(AddressOf MergeRecordsProcess)
    _mergeThread.Name = "MergeThread"
    _mergeThread.Start()

  End Sub
  Private Sub MergeRecordsProcess()

    ' Reading MergeRequest builds the next batch and marks its groups Processing. The loop ends
    ' when it returns Nothing, meaning no group is ready.
    Dim screq() As Sforce.MergeRequest = MergeRequest
    Dim scres() As Sforce.MergeResult = Nothing

    _estimateMergeCount = EstimatedTotalMergeCount()
    Do Until Cancel Or IsNothing(screq)
      CurrentStatus = "Processing batch: " & _currentBatchNumber & " of " & _estimateMergeCount
      scres = Nothing
      Try
        ' A failed call is only logged and scres stays Nothing. UBound then throws inside
        ' ProcessMergeResults, where it is caught and logged, and the loop continues with the next
        ' batch.
        scres = Binding.merge(screq)
      Catch ex As Exception
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Dedupe", "", "Exception: " & ex.Message)
      End Try
      ProcessMergeResults(scres, screq)
      screq = MergeRequest
      ' Incremented after every batch, failed ones included, so status and time estimates count
      ' attempted batches.
      _currentBatchNumber += 1
    Loop
    If Cancel Then
      CurrentStatus = "Cancelled"
    Else
      CurrentStatus = "Done"
    End If

    ' Set for both cancellation and normal completion; CurrentStatus tells the two apart.
    Done = True
    RaiseEvent IsDone()

  End Sub

  Public Sub ProcessMergeResults(ByRef mergeRes() As Sforce.MergeResult, ByRef mergeReq() As Sforce.MergeRequest)
    Dim tSMR As SingleMergeRequest
    Dim sfmr As Sforce.MergeResult
    Dim sfmreq As Sforce.MergeRequest

    Dim renList() As String = Nothing
    Dim renCtr As Integer = 0

    Dim reassignOnwerList() As String = Nothing
    Dim reassignMasterOwnerHash As New Hashtable
    Dim reassignMasterIdHash As New Hashtable

    Try


      Dim tI As Integer
      For tI = 0 To UBound(mergeRes)
        sfmr = mergeRes(tI)
        ' Results are matched to requests by position. The group is found through _masterIdHash,
        ' which Add and AddCheck fill.
        sfmreq = mergeReq(tI)
        ' A master id missing from _masterIdHash throws here. The outer Catch logs it, and the
        ' remaining results in this batch are left unapplied.
        tSMR = Me.ItemByMasterId(sfmreq.masterRecord.Id)
        tSMR.SfdcError = sfmr.errors
        ' Failed and Success both come from sfmr.success, so after a result is applied they always
        ' hold opposite values.
        tSMR.Failed = Not sfmr.success
        tSMR.Success = sfmr.success
        tSMR.MergeTime = Now()
        If sfmr.success Then
          'mark the slaves on this process
          Dim tStr As String
          ' Each merged id must be a key in the group's Slaves, since the slave looked up is used
          ' without a Nothing check.
          For Each tStr In sfmr.mergedRecordIds
            Dim tslave As SingleSlave
            tslave = tSMR.Slaves(tStr)
            tslave.Success = True
            tslave.Mergetime = Now()
            If Me.RenameSlaves Then
              ReDim Preserve renList(renCtr)
              renList(renCtr) = tStr
              renCtr += 1
            End If
          Next
          ' This copy runs whether or not ownership reassignment is on; MasterOwnerIdHash later
          ' reads ReassignOwnerIds.
          util.arrayStringCopy(sfmr.updatedRelatedIds, tSMR.ReassignOwnerIds)

          If ReassignOwnerUsed Then
            If Not IsNothing(sfmr.updatedRelatedIds) Then
              ' This structure will store the IDs of child objects, along with the associated parent object id.
              ' This will be a tradeoff spot if we can do this differently in the code below for query/fetch 
              ' strings
              util.arrayStringCopy(sfmr.updatedRelatedIds, reassignOnwerList)
              For Each relatedId As String In sfmr.updatedRelatedIds
                ' add the child object id to the master owner hash that will store the 
                ' owner id of the parent object to adopt when we reassign ownership
                ' as part of the merge
                If Not reassignMasterOwnerHash.ContainsKey(relatedId) Then
                  reassignMasterOwnerHash.Add(relatedId, tSMR.MasterOwnerId)
                End If
                ' add the child object id to the master id hash, to be used when we adjust the 
                ' change listing as a pass back to vanilla dedupe
                If Not reassignMasterIdHash.ContainsKey(relatedId) Then
                  reassignMasterIdHash.Add(relatedId, sfmr.id)
                End If
              Next
            End If

          End If

        End If
      Next

      ' Ownership reassignment runs before renaming, and each acts once on the whole batch rather
      ' than per result.
      If ReassignOwnerUsed Then
        If Not IsNothing(reassignOnwerList) Then
          ReassignOwnershipSingleBatch(reassignOnwerList, reassignMasterOwnerHash, reassignMasterIdHash)
        End If
      End If
      If Me.RenameSlaves And renCtr > 0 Then
        Me.UndeleteRenameSingleBatch(renList, Me.RenameField, Me.RenamePrefix)
      End If


    Catch ex As Exception
      StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Dedupe", "", "Exception: " & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Reading this property changes state: every included group is marked Processing and its
  ''' NextSlaves is called, so an extra read or a debugger watch affects the run. It returns at most
  ''' MaxMergeCount requests, or Nothing when no group is ReadyToMerge.
  ''' </summary>
  Public ReadOnly Property MergeRequest() As Sforce.MergeRequest()
    Get
      Dim tRes() As Sforce.MergeRequest = Nothing
      Dim tCtr As Integer = 0
      Dim tReq As Sforce.MergeRequest
      Dim sxd As New Xml.XmlDocument
      Dim fele() As Xml.XmlElement
      Dim tF As Integer
      For Each tSMR As SingleMergeRequest In Me.Dictionary.Values
        If tSMR.ReadyToMerge Then
          ReDim Preserve tRes(tCtr)
          tReq = New Sforce.MergeRequest
          tReq.masterRecord = New Sforce.sObject
          tReq.masterRecord.Id = tSMR.MasterId
          tReq.masterRecord.type = Me.ObjectType
          tReq.recordToMergeIds = tSMR.NextSlaves
          ' Field values and fields to null are sent only on a group's first merge. Each value
          ' becomes an XML element named after the field, with Dlist(tF) as its text.
          If Not IsNothing(tSMR.Flist) And tSMR.FirstMerge Then
            ReDim fele(UBound(tSMR.Flist))
            For tF = 0 To UBound(tSMR.Flist)
              fele(tF) = sxd.CreateElement(tSMR.Flist(tF))
              fele(tF).InnerText = tSMR.Dlist(tF)
            Next
            tReq.masterRecord.Any = fele
          End If
          If Not IsNothing(tSMR.Nlist) And tSMR.FirstMerge Then
            tReq.masterRecord.fieldsToNull = tSMR.Nlist
          End If

          ReDim Preserve tRes(tCtr)
          tRes(tCtr) = tReq


          tCtr += 1
          tSMR.Processing = True

        End If
        ' Checked after every group, ready or not; with MaxMergeCount 5 and seven ready groups,
        ' the first five enumerated are returned.
        If tCtr >= MaxMergeCount Then
          Return tRes
        End If
      Next

      Return tRes
    End Get


  End Property

  ' Here is where we get to the reassigned ownership routine
  Private Function MovedSubObjectsByPrefix(ByVal preFix As String) As String()
    ' Returns every related id in MasterOwnerIdHash whose text starts with the prefix, or Nothing
    ' if none.
    Dim tRes() As String = Nothing
    Dim tCtr As Integer = 0
    For Each tStr As String In Me.MasterOwnerIdHash.Keys
      If tStr.StartsWith(preFix) Then
        ReDim Preserve tRes(tCtr)
        tRes(tCtr) = tStr
        tCtr += 1
      End If
    Next
    Return tRes
  End Function

  Private Function OwnerChangeObjectsByPrefix(ByVal preFix As String, ByVal inArray() As String) As String()
    Dim ownerChangeIds() As String = Nothing
    Dim ownerChangeCtr As Integer = 0
    ' Example: prefix "abc" with {"abc1","xyz2","abc3"} gives {"abc1","abc3"}; no match gives
    ' Nothing, which the caller checks.
    For Each tStr As String In inArray.Where(Function(tStr1 As String) tStr1.StartsWith(preFix))
      ReDim Preserve ownerChangeIds(ownerChangeCtr)
      ownerChangeIds(ownerChangeCtr) = tStr
      ownerChangeCtr += 1
    Next

    Return ownerChangeIds

  End Function
  Private Sub ReassignOwnershipSingleBatch(ByVal subObjectIds() As String, ByRef ownerHash As Hashtable, ByRef masterHash As Hashtable)

    'see if we are reassigning owners
    Dim localSf As New sForceDT
    Dim batchUpdater As New sForceDT.BatchUpdateObjects
    Dim ds As DataSet
    Dim updateFields() As String = {"OwnerId"}
    Dim updateValues(0) As String

    Dim retrieveFields() As String
    Dim retrieveSoftTypes() As Integer
    Dim soql As String
    Dim prefix As String
    Dim objectName As String
    Dim localIdList() As String
    Dim ownerChangeIdList() As String
    ' Rows whose Use is True, sorted by Object. Each names a child object type, an optional extra
    ' Field with its SoapType, and an optional SOQL filter.
    Dim tRows() As DataRow = _reassigneOwnerShipTable.Select("Use", "Object")
    Dim tRowCtr As Integer
    Dim tRow As DataRow

    For tRowCtr = 0 To tRows.Length - 1
      tRow = tRows(tRowCtr)
      objectName = CType(tRow("Object"), String)
      CurrentStatus = "Reassigning Ownership for merged " & tRow("Object") & "s"

      'Build the list of fields to retrieve
      prefix = StartupGlobals.DTGlobalMetaData.PrefixInfo(objectName).Prefix()
      ownerChangeIdList = OwnerChangeObjectsByPrefix(prefix, subObjectIds)
      If Not IsNothing(ownerChangeIdList) Then


        If util.DbVarAsString(tRow.Item("Field")).Length > 0 Then
          ReDim retrieveFields(2)
          retrieveFields(0) = "id"
          retrieveFields(1) = "OwnerId"
          retrieveFields(2) = CType(tRow.Item("Field"), String)
          ReDim retrieveSoftTypes(2)
          retrieveSoftTypes(0) = 5
          retrieveSoftTypes(1) = 5
          retrieveSoftTypes(2) = CType(tRow("SoapType"), Integer)
        Else
          ReDim retrieveFields(1)
          retrieveFields(0) = "id"
          retrieveFields(1) = "OwnerId"
          ReDim retrieveSoftTypes(1)
          retrieveSoftTypes(0) = 5
          retrieveSoftTypes(1) = 5
        End If

        ' Leads also fetch IsConverted so converted leads can be excluded by the filter below.
        If objectName.ToLower.Equals("lead") Then
          ReDim Preserve retrieveFields(retrieveFields.Length)
          ReDim Preserve retrieveSoftTypes(retrieveSoftTypes.Length)
          retrieveFields(UBound(retrieveFields)) = "IsConverted"
          retrieveSoftTypes(UBound(retrieveSoftTypes)) = 2
        End If

        ds = sfUtility.BuildDumpDataSet("tmpOwner", CType(tRow("Object"), String), retrieveFields, retrieveSoftTypes)

        'retrieve the records of the changed child objects by id
        localSf.RetreiveIntoDataSet(ds, util.strArray2CSV(retrieveFields, ",", "", "", ""), CType(tRow("Object"), String), ownerChangeIdList, "")
        'make changes to the dataset
        'compare owners NOT equal

        ' This sets up a new dataColumn to create the comparison
        ds.Tables(util.DbVarAsString(tRow.Item("Object"))).Columns.Add(New DataColumn("MasterOwnerId", GetType(String)))

        'This section sets the Master Owner ID in the dataset, comparison can be made on the fly
        Dim tdr As DataRow
        For Each tdr In ds.Tables(util.DbVarAsString(tRow.Item("Object"))).Rows
          ' Each child record is given the owner of the master it was merged into, from the hash
          ' built in ProcessMergeResults.
          tdr("MasterOwnerId") = ownerHash(tdr("id"))
        Next
        ds.AcceptChanges

        ' This filter is a DataTable.Select expression evaluated locally on the fetched rows. Text
        ' in the SOQL column must therefore be valid DataColumn expression syntax over the
        ' retrieved columns.
        soql = "OwnerId <> MasterOwnerId"

        ' Work in the SOQL from the _reassigneOwnerShipTable SOQL field here
        ' This variable will reflect the string that goes in the where clause of the
        ' query, so that we can filter based on pre-change criteria
        If util.DbVarAsString(tRow("SOQL")).Length > 0 Then
          soql = soql & " AND " & tRow("SOQL")
        End If

        If objectName.ToLower.Equals("lead") Then
          soql += " AND (NOT IsConverted)"
        End If

        ' "Now()" is replaced with a date literal for the current UTC time, so a filter rule can
        ' compare against the present moment.
        soql = soql.Replace("Now()", util.DataTableDateLiteral(Now.ToUniversalTime))
        'do global get users for the updated records
        For Each tdr In ds.Tables(tRow.Item("Object")).select(soql)
          ' Besides queuing the owner update, each match records its old and new owner and its
          ' master id in the change listing.
          updateValues(0) = CType(tdr.Item("MasterOwnerId"), String)
          batchUpdater.addUpdateObject(CType(tdr.Item("id"), String), updateFields, updateValues, Nothing, objectName)
          ' Note that the masterId we have selected passes back the master id for the object so we can
          ' adjust object-relationship IDs ( master Id field updated)
          _reassigneOwnerListing.Add(New OwnerChange(CType(tdr.Item("Id"), String), CType(tdr("OwnerId"), String), CType(tdr.Item("MasterOwnerId"), String), objectName, CStr(masterHash(tdr.Item("Id")))))
        Next

        ds.Tables.Remove(tRow.Item("Object"))
        ds.AcceptChanges

      End If
    Next
    ' Updates for all object types are queued on one updater and sent together after the loop.
    batchUpdater.forceUpdate()

  End Sub

End Class
