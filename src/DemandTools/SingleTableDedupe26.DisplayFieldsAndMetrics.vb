' Loads the display fields for the records found as duplicates into a new local VistaDB table, and
' reports usage metrics through the metrics gateway. The field list chosen by
' FindDupes_GetDisplayFieldsAndTypes sets both the columns of the table and the fields that are
' pulled, so the two stay in step. If fewer than two record IDs come back, the flow ends the batch
' run or returns the wizard to its first step. Otherwise it starts either the bulk-CSV retriever
' or the ID-list retriever and enables the matching timer. The metrics push sends four JSON
' sections, and its failures never reach the dedupe flow.
Imports Newtonsoft.Json

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

    Private Async Function FindDupes_GetDisplayFieldsAsync() As Task

        Dim DisplayFieldsCollection() As String = Nothing
        Dim DisplayFieldsTypes() As Integer = Nothing
        Call FindDupes_GetDisplayFieldsAndTypes(DisplayFieldsCollection, DisplayFieldsTypes, False)

        'prepare ground work to pull data from web
        _vistaDbFileName = util.GetUniqueFileName((DTGlobalFiles.BaseDirCache(False) & "STD_DataTmp"), "vdb5", "")
        Dim localconstring As String
        ' localconstring is declared here without a value and passed in, then used for the table
        ' build below, so this call must run first.
        VistaDbUtil.BuildVistaDb(_vistaDbFileName, localconstring)

        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, _dedupeObject, DisplayFieldsCollection, localconstring, "", GetStdVistaFields(), False)

        Dim pullidkeys() As String = Nothing
        Dim noOfDupeGroups As Integer
        ' When masters come from a file, noOfDupeGroups keeps its Integer default of 0. Otherwise
        ' it counts the distinct dupe keys: keys A, A, B give 2 groups.
        If UseFileForMasters Then
            pullidkeys = _fileLoadedMasterHash.IdList
        Else
            pullidkeys = _foundDupeStorage.GetFoundDupesById.IDList
            noOfDupeGroups = _foundDupeStorage.GetFoundDupesById.DupeKeyList.Distinct.Count

        End If

        ' Metrics are sent before the count check, so runs that find nothing are still reported.
        Await PushToMetricsGatewayAsync(pullidkeys.Count(), noOfDupeGroups)


        ' Zero or one ID leaves nothing to merge, so retrieval is skipped.
        If pullidkeys.Count <= 1 Then
            ' And/Or here do not short-circuit. A batch run ends the application only when it
            ' merges after the batch or runs from a scenario. Any other run falls through to the
            ' interactive branch.
            If BatchProcess And (_mMergeAfterBatch Or DTGlobalPrims.commandLineParse.UseScenario) Then
                DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "No duplicates found", _dedupeObject, "0 records where found. Please check the log file to see if there was an issue downloading data")
                If DTGlobalPrims.CreateBatchTasks Then
                    If DTGlobalPrims.commandLineParse.ExportFile.Length > 0 Then
                        util.MakeTask("Single Table Dedupe Batch Results - 0 Objects Exported",
                         "The input scenario: " & _mCurrentScenarioFile & " was run and there were no resulting potential duplicates. Therefore no export file was not created. ", 1)
                    Else
                        util.MakeTask("Single Table Dedupe Batch Results - 0 Objects Merged", "No records where merged for batch process of scenario: " & _mCurrentScenarioFile & ".  No matches found", 1)
                    End If
                End If
                Call util.EndDemandTools(False)
            Else
                MsgBox("No duplicates found")
                Call EnableNextPrev()
                StatusCtl.Stat_HideStatus()
                CurrentStep = 0
                NextPrevAsync(0)
            End If

        Else
            ' The bulk path reads the CSV named by _getRecsBulk, so that earlier bulk fetch must
            ' already have produced its file. Score-based deduping always takes the ID-list path.
            If UseBulkWhereConditionForMasters And Not UseScoreBasedDeDuping Then
                Me._getDataFieldsBulk = New VistaDbUtil.RetreiveIntoVistaDbFromBulkCsv
                _getDataFieldsBulk.IDS_InVistaDb = _vistaDbFileName
                _getDataFieldsBulk.IDS_InObject = _dedupeObject
                _getDataFieldsBulk.IDS_InTable = _dedupeObject
                _getDataFieldsBulk.IDS_PullFields = DisplayFieldsCollection
                _getDataFieldsBulk.IDS_DupeStorage = _foundDupeStorage
                _getDataFieldsBulk.IDS_BulkCsvFile = _getRecsBulk.IDS_BulkCsvName
                _BulkCsvFile = _getRecsBulk.IDS_BulkCsvName
                _getDataFieldsBulk.SelectIntoDataSet()
                ' Each timer is enabled only after its retriever has been configured and
                ' SelectIntoDataSet has been called.
                RetrieveTimerBulk.Enabled = True
            Else
                _getDataFields = New VistaDbUtil.RetreiveIntoVistaDb
                _getDataFields.IDS_InVistaDb = _vistaDbFileName
                _getDataFields.IDS_saveTableName = _dedupeObject
                _getDataFields.IDS_inTable = _dedupeObject
                _getDataFields.IDS_pullFields = DisplayFieldsCollection
                _getDataFields.IDS_IDlist = pullidkeys
                _getDataFields.SelectIntoDataSet()
                RetrieveTimer.Enabled = True

            End If

        End If


    End Function

    ''' <summary>
    ''' Builds user, event and metric dictionaries and serializes each one to indented JSON. The
    ''' mapping table is added as extraData, then everything is posted. Any exception is caught and
    ''' ignored, so the caller continues either way.
    ''' </summary>
    Private Async Function PushToMetricsGatewayAsync(noOfDuplicates As Integer, noOfDupeGroups As Integer) As Task
        Try
            Dim userDetailsData As New Dictionary(Of String, String)
            Dim eventsData As New Dictionary(Of String, String)
            Dim metricsData As New Dictionary(Of String, String)
            Dim blankAndMalformedData As New Dictionary(Of String, String)

            Dim metricsReportData As New Dictionary(Of String, Object)

            ''get user details
            userDetailsData.Add("userId", DTGlobalUserVars.CurrentUserID)
            userDetailsData.Add("orgId", DTGlobalUserVars.OrganizationID)

            ''get events details
            eventsData.Add("batchMode", BatchProcess)
            eventsData.Add("module", "SingleTableDedupe")
            eventsData.Add("event", "Merge control button click")
            eventsData.Add("objectName", _dedupeObject)

            ''get metricsData
            metricsData.Add("noOfRecordsAnalyzed", _STDRecordsAnalyzed)
            metricsData.Add("noOfDuplicates", noOfDuplicates)
            metricsData.Add("noOfDupeGroups", noOfDupeGroups)


            'blank validations and malformed validation data push
            If _IsBlankObjectExists Then
                ' Blank and malformed counts are reported only when the blank-object flag is set.
                If _BlankDataCollected IsNot Nothing AndAlso _BlankDataCollected.Any() Then
                    blankAndMalformedData = _BlankDataCollected.ToDictionary(Function(k) k.Key, Function(v) v.Value.ToString())
                End If

                If _MalformedDataCollected IsNot Nothing AndAlso _MalformedDataCollected.Any() Then
                    ' Keys are grouped across both sources and each value becomes first|last.
                    ' Blank {Email:3} with malformed {Email:2, Phone:1} gives Email "3|2", and
                    ' Phone "1|1", since a single entry is both first and last.
                    blankAndMalformedData = blankAndMalformedData.Concat(_MalformedDataCollected.ToDictionary(Function(k) k.Key, Function(v) v.Value.ToString())).GroupBy(Function(i) i.Key).ToDictionary(Function(group) group.Key, Function(group) group.First().Value & "|" & group.Last().Value).ToDictionary(Function(k) k.Key, Function(v) v.Value)
                End If

                If blankAndMalformedData IsNot Nothing AndAlso blankAndMalformedData.Any() Then
                    ' If a merged key matched an existing metrics key with a different value,
                    ' ToDictionary would throw. The Catch would then absorb it and nothing would
                    ' be posted.
                    metricsData = metricsData.Union(blankAndMalformedData).ToDictionary(Function(k) k.Key, Function(v) v.Value)
                End If

            End If


            metricsReportData.Add("userDetails", JsonConvert.SerializeObject(userDetailsData, Formatting.Indented))
            metricsReportData.Add("events", JsonConvert.SerializeObject(eventsData, Formatting.Indented))
            metricsReportData.Add("metrics", JsonConvert.SerializeObject(metricsData, Formatting.Indented))
            ' This adds the mapping DataTable named after the dedupe object, serialized whole.
            metricsReportData.Add("extraData", JsonConvert.SerializeObject(MatchCond.MappingDataSet.Tables(Me._dedupeObject), Formatting.Indented))

            Await DTGlobalMetricGateway.postDataAsync(metricsReportData)

        Catch ex As Exception

        End Try
    End Function

End Class
