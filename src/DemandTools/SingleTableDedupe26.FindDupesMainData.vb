' Finds duplicate records for the dedupe object from one of several master-data sources: a bulk
' query, a regular query that can first download a set of comparison Ids, a loaded import file, or
' results read from the duplicate-blocking or duplicate-management features. Each query path
' builds a SOQL SELECT over the display and match fields, adding any data-blanking fields
' configured for the object. It then starts a selector and enables a timer whose tick updates the
' status control, handles cancel and error, and calls FindDupes_ReceivedMainData once the selector
' reports done. Every path ends in that method, which fills _foundDupeStorage and starts the
' display-field download. The comparison Id download must finish before the main query, because
' FindDupes_ReceivedMainData filters groups by _CompareIdDataSet. FindDupes_RunBatchJob drives the
' same paths unattended after loading a scenario.
Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl




#Region "Find With Where Clause SOQL"
    ''' <summary>
    ''' Starts the bulk query path. It gets display fields from FindDupes_GetDisplayFieldsAndTypes,
    ''' adds the match fields, builds the query with BuildWhereBulk(True) and hands it to a
    ''' SelectIntoDupeSetBulk. The method returns once the selector is started; DupeTimerBulkTick
    ''' then watches it and hands off when it is done.
    ''' </summary>
    Public Sub FindDupes_GetMainDataBulk()
        'for Where clause with output will return their corresponding Id fields.
        Dim displayFields() As String
        Dim displayFieldTypes() As Integer

        Dim sqlStr As New Text.StringBuilder

        Dim fieldName As String

        Dim tasksfieldsList As List(Of String) = New List(Of String)
        Dim auditfieldsList As List(Of String) = New List(Of String)

        ' Clears the batch-ready flag and merge counters left from any earlier run before a new
        ' retrieval starts.
        _readyForBatch = False
        _mergedObjectCount = 0
        _mergeCount = 0

        ' Navigation stays disabled while data is retrieved; the failed precheck below, and the
        ' cancel and error paths in the timer tick, turn it back on.
        DisableNextPrev()

        If Not Check_PrecheckAccessData() Then
            EnableNextPrev()
            Return
        End If

        'load display fields into matchcond.
        FindDupes_GetDisplayFieldsAndTypes(displayFields, displayFieldTypes, False)

        '' include all fields in the match conditions, but not already covered by displayFields()
        For Each matchRow As DataRow In MatchCond.MappingDataSet.Tables(_dedupeObject).Rows
            fieldName = matchRow!MatchField
            ' Appends each match field that is not yet listed, together with its type, so the two
            ' arrays stay index-aligned. For example, display fields {Id, Name} with match fields
            ' Name and Account.Phone become {Id, Name, Account.Phone}, and the dotted path is
            ' split on "." for findFieldType.
            If Not util.InListArray(fieldName, displayFields, False) Then
                ReDim Preserve displayFields(UBound(displayFields) + 1)
                displayFields(UBound(displayFields)) = fieldName
                ReDim Preserve displayFieldTypes(UBound(displayFieldTypes) + 1)
                displayFieldTypes(UBound(displayFieldTypes)) = sfUtility.findFieldType(_dedupeObject, fieldName.Split("."c))
            End If
        Next

        sqlStr.Length = 0
        ' Each field is written with a trailing comma, and the last comma is trimmed before FROM
        ' is appended.
        sqlStr.Append("SELECT ")

        ' Check to see if the configured sfdcObj also happens to be an object that is configured for 
        ' data blanking. (It is possible to configure data blanking for a fields on the following objects:
        ' OpportunityStage, OpportunitySplitType). If so then the fields to be checked need to be combined.
        If sfFieldsDictionary.ContainsKey(_dedupeObject.ToLower) Then
            ' The blanking fields to check are the intersection, ignoring case, of the metadata
            ' table's "field" column for this object and the configured blanking fields. For
            ' example, metadata {Name, Phone, Fax} and configured {phone, Email} give {Phone}.
            _IsBlankObjectExists = True
            Dim _blank As List(Of String)
            _blank = _metaDataSet.Tables(_dedupeObject).AsEnumerable() _
            .Select(Function(r) r.Field(Of String)("field")).ToList()
            tasksfieldsList = _blank.Intersect(sfFieldsDictionary(_dedupeObject.ToLower).ToList(), StringComparer.OrdinalIgnoreCase).ToList()

        Else
            _IsBlankObjectExists = False
        End If


        If _IsBlankObjectExists Then
            ' Union uses the default, case-sensitive comparer, so Distinct with OrdinalIgnoreCase
            ' removes copies that differ only in case and keeps the first. For example, {Phone}
            ' united with {Id, phone} gives {Phone, Id, phone}, which reduces to {Phone, Id}.
            auditfieldsList = tasksfieldsList.Union(displayFields).Distinct(StringComparer.OrdinalIgnoreCase).ToList()

            For Each f As String In auditfieldsList
                sqlStr.Append(f)
                sqlStr.Append(",")
            Next
        Else
            For Each f As String In displayFields
                sqlStr.Append(f)
                sqlStr.Append(",")
            Next
        End If

        'remove last ","
        sqlStr.Length = sqlStr.Length - 1

        ''include Data From Clause
        sqlStr.Append(" FROM " & _dedupeObject & " ")

        'include Where CLause
        sqlStr.Append(BuildWhereBulk(True))

        ' A new selector is created on each run and given the match-condition table for the
        ' object, so no result from a previous run carries over.
        _getRecsBulk = New SelectIntoDupeSetBulk

        _getRecsBulk.IDS_inTable = _dedupeObject
        _getRecsBulk.IDS_matchTable = MatchCond.MappingDataSet.Tables(_dedupeObject)

        ' If the object associated with the TaskType has any fields configured for data blanking
        ' than those specific fields need to be included in the pull fields.
        If _IsBlankObjectExists Then
            ' The pull fields mirror the column list written into the SELECT, and the blanking
            ' subset is passed separately.
            _getRecsBulk.IDS_pullFields = auditfieldsList.ToArray
            _getRecsBulk.IDS_blankFields = tasksfieldsList.ToArray
            _getRecsBulk.IDS_IsBlankObjectExists = True
        Else
            ' IDS_blankFields is not assigned on this branch.
            _getRecsBulk.IDS_pullFields = displayFields
            _getRecsBulk.IDS_IsBlankObjectExists = False
        End If

        _getRecsBulk.IDS_SqlString = sqlStr.ToString
        _getRecsBulk.IDS_startTime = Now


        ' The query text goes to the dump file before the select starts, so the exact statement is
        ' on record even if the select fails.
        DTGlobalDumpFile.WriteSingleLine("About to select data using: " & _getRecsBulk.IDS_SqlString)
        ' Completion is not returned here; it is observed through IDS_Done on each timer tick.
        _getRecsBulk.SelectIntoDupeSetClass()

        StatusCtl.Stat_Status = "Processing " & _dedupeObject & " records"
        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_ShowStatus()
        ' The timer is enabled only after the selector has been started, so the first tick reads a
        ' live selector.
        dupeTimerBulk.Enabled = True
    End Sub

    ''' <summary>
    ''' Polls the bulk selector. Each tick copies its status text, total and current counts, and
    ''' elapsed time into the status control. Elapsed time uses only the hour component, so 25h 3m
    ''' 4s shows as 01:03:04.
    ''' </summary>
    Private Sub DupeTimerBulkTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dupeTimerBulk.Tick

        Dim currentTime As System.DateTime
        Dim elapsed As TimeSpan

        currentTime = DateTime.Now
        elapsed = currentTime.Subtract(_getRecsBulk.IDS_startTime)

        StatusCtl.Stat_Status = _getRecsBulk.IDS_Status
        StatusCtl.Stat_max = _getRecsBulk.IDS_totalCount
        StatusCtl.Stat_currentValue = _getRecsBulk.IDS_curCount
        StatusCtl.Stat_totalTime = elapsed.Hours.ToString("00") & ":" & elapsed.Minutes.ToString("00") & ":" & elapsed.Seconds.ToString("00")

        ' On cancel, the timer stops first so no further tick runs, and the wizard returns to step
        ' 0. IsCancelled is cleared so the next run does not stop at once, and only then is the
        ' selector killed.
        If StatusCtl.IsCancelled Then
            dupeTimerBulk.Enabled = False
            EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            CurrentStep = 0
            NextPrevAsync(0)
            StatusCtl.IsCancelled = False

            _getRecsBulk.KillSelect()
            Return
        End If


        ' The timer is disabled before the result is handled, so the error handling or the handoff
        ' runs once.
        If _getRecsBulk.IDS_Done Then
            dupeTimerBulk.Enabled = False
            If _getRecsBulk.IDS_Error Then
                ' In batch mode the error is logged and forced to disk, because the End statement
                ' that follows terminates the application.
                If _mBatchProcess Then
                    Dim LogLine As New DTGlobals.LogFileEntry
                    LogLine.Action = "Batch Dedupe"
                    LogLine.DemandToolsComponent = "Single Table Dedupe"
                    LogLine.ErrorMessage = "Error accessing data.  Error: " & _getRecsBulk.IDS_ErrorMsg
                    DTGlobalLogFile.WriteLog(LogLine)
                    DTGlobalLogFile.ForceWriteLog()
                    End
                Else
                    ' Interactively the error is shown and navigation restored;
                    ' FindDupes_ReceivedMainData is not called.
                    MsgBox("Error accessing data.  Error from Salesforce: " & _getRecsBulk.IDS_ErrorMsg, MsgBoxStyle.Information, "Data access error")
                    StatusCtl.Stat_HideStatus()
                    EnableNextPrev()
                    Return
                End If

            End If
            ' Reached only when the selector finished without error.
            FindDupes_ReceivedMainData()
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Runs a saved scenario: clears any current scenario, sets the prompt and batch flags, loads
    ''' the file unless loadScenario is False, and runs the batch checks. It then hides the wizard
    ''' stages and starts whichever master source is configured, enabling BatchTime after that
    ''' source has been started.
    ''' </summary>
    Public Sub FindDupes_RunBatchJob(scenarioFile As String, Optional useShowPrompts As Boolean = False, Optional loadScenario As Boolean = True)


        Scenario_ClearScenario(True)

        ShowPrompts = useShowPrompts
        BatchProcess = True

        _readyForBatch = False

        ' A failed load ends the application only in batch mode without prompts; otherwise the
        ' method just returns.
        If loadScenario AndAlso Not Scenario_LoadScenario(scenarioFile) Then
            If (BatchProcess And (Not _mShowPrompts)) = True Then
                DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "Failed to load scenario")
                If DTGlobalPrims.CreateBatchTasks Then
                    MakeTask("DemandTools Batch Error", "Failed to load scenario", 1)
                End If
                EndDemandTools(False)
            End If
            Return
        End If

        ' A non-empty export-only file name switches off the merge after the batch.
        If BatchExportOnlyFileName.Length > 0 Then
            _mMergeAfterBatch = False
        End If

        ' do necessary setup
        If Not Check_PreCheckBatchLoad() Then
            DTGlobalLogFile.QuickWriteLogEntry("Singe Table Dedupe", "Batch", _dedupeObject, "Failed checking data")
            ' The application ends here only when a merge or export was requested; otherwise the
            ' user sees the error and the wizard resets to step 0.
            If (BatchProcess And (_mMergeAfterBatch Or BatchExportOnlyFileName.Length > 0)) = True Then
                If DTGlobalPrims.CreateBatchTasks Then
                    MakeTask("DemandTools Batch Error", "Failed checking data: " & _mBatchError, 1)
                End If
                EndDemandTools(False)
            Else
                MsgBox("Error checking data: " & _mBatchError)
                CurrentStep = 0
                NextPrevAsync(0)
            End If
            Return
        End If

        ButtonPrev.Visible = False
        ButtonNext.Visible = False
        _GroupBoxStage_01.Visible = False
        _GroupBoxStage_02.Visible = False
        _GroupBoxStage_03.Visible = True

        ' The first configured option wins. The DupeBlocker and duplicate-management options run
        ' no query and go straight to FindDupes_ReceivedMainData. If no option is set, no
        ' retrieval starts, but BatchTime is still enabled.
        If UseDupeBlockerForMasters Or UseDupeManagementForMasters Then
            ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_1_Selection
            ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
            CurrentStep = 2
            FindDupes_ReceivedMainData()
        ElseIf UseBulkWhereConditionForMasters Then
            ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_2_Mapping
            ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
            CurrentStep = 2
            FindDupes_GetMainDataBulk()
        ElseIf UseWhereConditionForMasters Then
            ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_2_Mapping
            ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
            CurrentStep = 2
            ' With comparison on, the Id download runs first, and its tick calls
            ' FindDupes_GetMainData afterwards.
            If _compareUseCompare Then
                FindDupes_GetCompareIdData()
            Else
                FindDupes_GetMainData()
            End If
        ElseIf UseFileForMasters Then
            ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_1_Selection
            ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
            CurrentStep = 2
            FindDupes_RetrieveDataFromFile()
        End If

        BatchTime.Enabled = True

    End Sub

    ''' <summary>
    ''' Loads the master/servant pairs from the imported data set using the chosen master Id and
    ''' servant columns, then hands off synchronously with no timer involved.
    ''' </summary>
    Private Sub FindDupes_RetrieveDataFromFile()

        _mergedObjectCount = 0
        _mergeCount = 0
        _fileLoadedMasterHash.LoadStore(DataFileLoader20081.DataImportDataSet, DataFileLoader20081.DataImportTable, UiComboBoxMasterIDField.Text, UiComboBoxServantField.Text)
        FindDupes_ReceivedMainData()

    End Sub
    ''' <summary>
    ''' Downloads only the Ids matching both the main filter and _compareWhereSoql. For example, if
    ''' BuildWhere returns "WHERE Status = 'Open'", the query becomes "SELECT Id FROM Lead WHERE
    ''' Status = 'Open' AND " followed by the comparison condition. An empty filter puts a WHERE
    ''' directly before the comparison condition.
    ''' </summary>
    Public Sub FindDupes_GetCompareIdData()
        Dim displayFields() As String = {"id"}
        Dim displayFieldTypes() As Integer = {5}

        Dim sqlStr As New Text.StringBuilder
        Dim whereClause As String

        ' A fresh DataSet replaces any earlier comparison result before its table is built for the
        ' Id column.
        _CompareIdDataSet = New DataSet
        sfUtility.BuildDumpDataTable(_CompareIdDataSet, _dedupeObject, displayFields, displayFieldTypes, True)

        sqlStr.Length = 0
        sqlStr.Append("SELECT Id FROM " & _dedupeObject & " ")
        whereClause = BuildWhere()
        If whereClause.Length > 0 Then
            sqlStr.Append(whereClause)
            sqlStr.Append(" AND ")
            sqlStr.Append(_compareWhereSoql)
        Else
            sqlStr.Append("WHERE ")
            sqlStr.Append(_compareWhereSoql)
        End If

        _compareGetIds = New sForceDT.SelectIntoDataSetX

        ' Rows are requested in batches of 1000; BatchSizeSpecified must be set for the size to be
        ' sent.
        _compareGetIds.BatchSize = 1000
        _compareGetIds.BatchSizeSpecified = True
        _compareGetIds.IDS_InDataSet = _CompareIdDataSet
        _compareGetIds.IDS_inTable = _dedupeObject
        _compareGetIds.IDS_pullFields = displayFields
        _compareGetIds.IDS_SqlString = sqlStr.ToString
        _compareGetIds.IDS_startTime = Now

        _compareGetIds.SelectIntoDataSet()

        StatusCtl.Stat_Status = "Downloading comparison " & _dedupeObject & " Id records"

        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_ShowStatus()
        CompareObjectTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Polls the comparison Id download. It works like the main ticks, but it leaves the status
    ''' text as set when the download started. On success it chains to FindDupes_GetMainData, so the
    ''' main query starts only after every comparison Id has arrived.
    ''' </summary>
    Private Sub CompareObjectTimerTick(sender As Object, e As EventArgs) Handles CompareObjectTimer.Tick

        Dim currentTime As System.DateTime
        Dim elapsed As TimeSpan

        currentTime = DateTime.Now
        elapsed = currentTime.Subtract(_compareGetIds.IDS_startTime)

        StatusCtl.Stat_max = _compareGetIds.IDS_totalCount
        StatusCtl.Stat_currentValue = _compareGetIds.IDS_curCount
        StatusCtl.Stat_totalTime = elapsed.Hours.ToString("00") & ":" & elapsed.Minutes.ToString("00") & ":" & elapsed.Seconds.ToString("00")

        If StatusCtl.IsCancelled Then
            CompareObjectTimer.Enabled = False
            EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            CurrentStep = 0
            NextPrevAsync(0)
            StatusCtl.IsCancelled = False
            _compareGetIds.killSelect()
            Return
        End If

        If _compareGetIds.IDS_Done Then
            CompareObjectTimer.Enabled = False
            If _compareGetIds.IDS_Error Then
                If _mBatchProcess Then
                    Dim LogLine As New DTGlobals.LogFileEntry
                    LogLine.Action = "Batch Dedupe"
                    LogLine.DemandToolsComponent = "Single Table Dedupe"
                    LogLine.ErrorMessage = "Error accessing data.  Error: " & _compareGetIds.IDS_ErrorMsg
                    DTGlobalLogFile.WriteLog(LogLine)
                    DTGlobalLogFile.ForceWriteLog()
                    End
                Else
                    MsgBox("Error accessing data.  Error from Salesforce: " & _compareGetIds.IDS_ErrorMsg, MsgBoxStyle.Information, "Data access error")
                    StatusCtl.Stat_HideStatus()
                    EnableNextPrev()
                    Return
                End If
            End If
            FindDupes_GetMainData()

        End If

    End Sub

    ''' <summary>
    ''' Starts the standard query path. It works like FindDupes_GetMainDataBulk, but the field list
    ''' starts from id alone, the filter comes from BuildWhere(), and the selector is a
    ''' SelectIntoDupeSet polled by dupeTimer.
    ''' </summary>
    Public Sub FindDupes_GetMainData()

        ' Starting with id means the trimmed list always keeps at least one column. For example,
        ' with match field Email the query becomes "SELECT id,Email FROM Lead " followed by the
        ' filter.
        Dim displayFields() As String = {"id"}
        Dim displayFieldTypes() As Integer = {5}

        Dim sqlStr As New Text.StringBuilder

        Dim fieldName As String

        Dim tasksfieldsList As List(Of String) = New List(Of String)
        Dim auditfieldsList As List(Of String) = New List(Of String)

        _readyForBatch = False
        _mergedObjectCount = 0
        _mergeCount = 0

        DisableNextPrev()

        If Not Check_PrecheckAccessData() Then
            EnableNextPrev()
            Return
        End If

        '' include all fields in the match conditions, but not already covered by displayFields()
        For Each matchRow As DataRow In MatchCond.MappingDataSet.Tables(_dedupeObject).Rows
            fieldName = matchRow!MatchField
            If Not util.InListArray(fieldName, displayFields, False) Then
                ReDim Preserve displayFields(UBound(displayFields) + 1)
                displayFields(UBound(displayFields)) = fieldName
                ReDim Preserve displayFieldTypes(UBound(displayFieldTypes) + 1)
                displayFieldTypes(UBound(displayFieldTypes)) = sfUtility.findFieldType(_dedupeObject, fieldName.Split("."c))
            End If
        Next

        sqlStr.Length = 0
        sqlStr.Append("SELECT ")

        ' Check to see if the configured sfdcObj also happens to be an object that is configured for 
        ' data blanking. (It is possible to configure data blanking for a fields on the following objects:
        ' OpportunityStage, OpportunitySplitType). If so then the fields to be checked need to be combined.
        If sfFieldsDictionary.ContainsKey(_dedupeObject.ToLower) Then
            _IsBlankObjectExists = True
            Dim _blank As List(Of String)
            _blank = _metaDataSet.Tables(_dedupeObject).AsEnumerable() _
            .Select(Function(r) r.Field(Of String)("field")).ToList()
            tasksfieldsList = _blank.Intersect(sfFieldsDictionary(_dedupeObject.ToLower).ToList(), StringComparer.OrdinalIgnoreCase).ToList()

        Else
            _IsBlankObjectExists = False
        End If


        If _IsBlankObjectExists Then
            auditfieldsList = tasksfieldsList.Union(displayFields).Distinct(StringComparer.OrdinalIgnoreCase).ToList()

            For Each f As String In auditfieldsList
                sqlStr.Append(f)
                sqlStr.Append(",")
            Next
        Else
            For Each f As String In displayFields
                sqlStr.Append(f)
                sqlStr.Append(",")
            Next
        End If

        'remove last ","
        sqlStr.Length = sqlStr.Length - 1

        ''include Data From Clause
        sqlStr.Append(" FROM " & _dedupeObject & " ")

        'include Where CLause
        sqlStr.Append(BuildWhere())

        ' A new selector is created on each run; FindDupes_ReceivedMainData reads its counts and
        ' found duplicates and then releases it.
        _getRecs = New SelectIntoDupeSet

        _getRecs.BatchSize = 1000
        _getRecs.BatchSizeSpecified = True

        _getRecs.IDS_inTable = _dedupeObject
        _getRecs.IDS_matchTable = MatchCond.MappingDataSet.Tables(_dedupeObject)

        ' If the object associated with the TaskType has any fields configured for data blanking
        ' than those specific fields need to be included in the pull fields.
        If _IsBlankObjectExists Then
            _getRecs.IDS_pullFields = auditfieldsList.ToArray
            _getRecs.IDS_blankFields = tasksfieldsList.ToArray
            _getRecs.IDS_IsBlankObjectExists = True
        Else
            _getRecs.IDS_pullFields = displayFields
            _getRecs.IDS_IsBlankObjectExists = False
        End If

        _getRecs.IDS_SqlString = sqlStr.ToString
        _getRecs.IDS_startTime = Now

        DTGlobalDumpFile.WriteSingleLine("About to select data using: " & _getRecs.IDS_SqlString)
        _getRecs.SelectIntoDataSet()

        StatusCtl.Stat_Status = "Processing " & _dedupeObject & " records"
        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_ShowStatus()
        dupeTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Polls the standard selector. Unlike the bulk tick it does not copy IDS_Status, so the status
    ''' text stays "Processing ... records".
    ''' </summary>
    Private Sub DupeTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dupeTimer.Tick

        Dim currentTime As System.DateTime
        Dim elapsed As TimeSpan

        currentTime = DateTime.Now
        elapsed = currentTime.Subtract(_getRecs.IDS_startTime)

        StatusCtl.Stat_max = _getRecs.IDS_totalCount
        StatusCtl.Stat_currentValue = _getRecs.IDS_curCount
        StatusCtl.Stat_totalTime = elapsed.Hours.ToString("00") & ":" & elapsed.Minutes.ToString("00") & ":" & elapsed.Seconds.ToString("00")

        If StatusCtl.IsCancelled Then
            dupeTimer.Enabled = False
            EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            CurrentStep = 0
            NextPrevAsync(0)
            StatusCtl.IsCancelled = False
            _getRecs.killSelect()
            Return
        End If


        ' As in the bulk tick, the timer stops before the error handling or the single handoff.
        If _getRecs.IDS_Done Then
            dupeTimer.Enabled = False
            If _getRecs.IDS_Error Then
                If _mBatchProcess Then
                    Dim LogLine As New DTGlobals.LogFileEntry
                    LogLine.Action = "Batch Dedupe"
                    LogLine.DemandToolsComponent = "Single Table Dedupe"
                    LogLine.ErrorMessage = "Error accessing data.  Error: " & _getRecs.IDS_ErrorMsg
                    DTGlobalLogFile.WriteLog(LogLine)
                    DTGlobalLogFile.ForceWriteLog()
                    End
                Else
                    MsgBox("Error accessing data.  Error from Salesforce: " & _getRecs.IDS_ErrorMsg, MsgBoxStyle.Information, "Data access error")
                    StatusCtl.Stat_HideStatus()
                    EnableNextPrev()
                    Return
                End If

            End If
            FindDupes_ReceivedMainData()
        End If
    End Sub

    ''' <summary>
    ''' Every retrieval path ends here. It fills _foundDupeStorage from the active source, and for
    ''' query paths it records the analyzed count and any blank or malformed data collected. It then
    ''' releases the standard selector, loads the circular-dependency and relationship-field lists,
    ''' and starts the asynchronous display-field download.
    ''' </summary>
    Private Sub FindDupes_ReceivedMainData()

        hst_snMain.SwapImages(CBool(DTGlobalPrims.AlternateSTDIcons))

        If UseFileForMasters Then
            _foundDupeStorage = _fileLoadedMasterHash.GetFoundDuplicateClass
        ElseIf UseDupeBlockerForMasters Then
            DisableNextPrev()
            StatusCtl.Stat_Status = "Finding duplicates from scenario: " & checkListBoxDT_DupeBlocker.FirstCheckedItemText
            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_ShowStatus()
            ' DoEvents lets the status control repaint before the duplicate load runs on the UI
            ' thread.
            Application.DoEvents()
            Dim _tempDup As New FoundDuplicates
            _tempDup.LoadFromDupeBlocker(checkListBoxDT_DupeBlocker.FirstCheckedItemValue, _dedupeObject)
            _foundDupeStorage = _tempDup.CleanDupeDictionary
        ElseIf UseDupeManagementForMasters Then
            Dim _tempDup As New FoundDuplicates
            _tempDup.LoadFromDuplicatMgmnt(checkListBoxDT_DupeMgmnt.FirstCheckedItemValue, _dedupeObject)
            _foundDupeStorage = _tempDup.CleanDupeDictionary
        ElseIf UseBulkWhereConditionForMasters Then
            _STDRecordsAnalyzed = _getRecsBulk.IDS_totalCount
            If _IsBlankObjectExists Then
                _BlankDataCollected = _getRecsBulk.IDS_STD_foundDupes.BlankDataCollected
                _MalformedDataCollected = _getRecsBulk.IDS_STD_foundDupes.MalformedDataCollected
            End If
            ' Score-based results come from _getScoreBasedDupes rather than from the bulk
            ' selector's own duplicate set.
            If UseScoreBasedDeDuping Then
                _foundDupeStorage = _getScoreBasedDupes.PotentialDupesDictionary.GetFoundDuplicateClass
            Else
                _foundDupeStorage = _getRecsBulk.IDS_STD_foundDupes.CleanDupeDictionary
            End If
        Else
            ' Every case not matched above, in practice the where-clause query path, reads from
            ' _getRecs.
            _STDRecordsAnalyzed = _getRecs.IDS_totalCount
            If _IsBlankObjectExists Then
                _BlankDataCollected = _getRecs.IDS_STD_foundDupes.BlankDataCollected
                _MalformedDataCollected = _getRecs.IDS_STD_foundDupes.MalformedDataCollected
            End If
            _foundDupeStorage = _getRecs.IDS_STD_foundDupes.CleanDupeDictionary
            ' With comparison on and no comparison data set, the result is emptied. With zero
            ' comparison rows, storage is replaced by an empty set before the cleanup, which then
            ' has no rows to walk.
            If _compareUseCompare Then
                If IsNothing(_CompareIdDataSet) Then
                    _foundDupeStorage = New FoundDuplicates
                Else
                    If _CompareIdDataSet.Tables(_dedupeObject).Rows.Count.Equals(0) Then
                        _foundDupeStorage = New FoundDuplicates
                    End If
                    CleanDupeSetForComparedData(_CompareIdDataSet)
                End If
            End If
        End If


        ' Only the standard selector reference is released before the forced collection;
        ' _getRecsBulk is kept.
        _getRecs = Nothing

        GC.Collect()

        _circularDependancyList = GetCircularDeps()
        _mRelationshipFields = GetRelationshipFields(_dedupeObject)

        StatusCtl.Stat_Status = "Downloading display fields"
        Application.DoEvents()
        ' The display-field download continues the process from here, after the duplicate storage
        ' and relationship lists are in place.
        FindDupes_GetDisplayFieldsAsync()
    End Sub

    ''' <summary>
    ''' Returns the distinct, trimmed relationship names from the object's metadata rows, or Nothing
    ''' when no row has one, because the array is only created on its first ReDim.
    ''' </summary>
    Private Function GetRelationshipFields(sfdcObj As String) As String()
        Dim relField As String
        Dim relFields() As String = Nothing
        Dim pos As Integer = 0
        For Each _row As DataRow In DTGlobalMetaData.MetaDataTable(sfdcObj).Select("relationship <> ''")
            ' A relationship made only of spaces passes the Select filter but is dropped by the
            ' length check after trimming.
            relField = _row!relationship.trim
            If relField.Length > 0 AndAlso Not util.InListArray(relField, relFields, False) Then
                ReDim Preserve relFields(pos)
                relFields(pos) = relField
                pos = pos + 1
            End If
        Next
        Return relFields
    End Function


    ''' <summary>
    ''' For each comparison Id that belongs to a found duplicate group, it marks that group
    ''' KeepBasedOnCompareId. Only after every row is visited does it call
    ''' RemoveNonMatchedCompareData, so all the marks are in place before the storage is pruned.
    ''' </summary>
    Private Sub CleanDupeSetForComparedData(ByRef keepDs As DataSet)
        Dim _dupe As DupeID

        For Each _row As DataRow In keepDs.Tables(_dedupeObject).Rows
            _dupe = _foundDupeStorage.GetFoundDupesById(_row!id)
            If Not IsNothing(_dupe) Then
                _foundDupeStorage.Item(_dupe.DupeKey).KeepBasedOnCompareId = True
            End If
        Next
        _foundDupeStorage.RemoveNonMatchedCompareData()

    End Sub

End Class
