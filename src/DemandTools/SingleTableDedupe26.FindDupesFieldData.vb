' Once the field data for candidate duplicates has downloaded, this code loads it into a local
' VistaDB table, assigns duplicate groups and masters, and shows the result. Either timer polls
' its download object and calls FindDupes_RecievedFieldData when the download is done. That method
' indexes the table by Id, removes records that never arrived, and writes each row's group key
' before building the indexes that depend on it. It then marks masters, either from a loaded file
' or from score-based matches, refills the bound dataset and compares the expected row count with
' what actually arrived. The remaining members build the download field list, the standard
' bookkeeping columns and the SOQL WHERE clauses that the download uses.
Imports System.ComponentModel
Imports System.Text
Imports Janus.Windows.GridEX
Imports System.IO
Imports AlvoRixDM.StandardDotNetStuff.DotNetDBConnections
Imports AlvoRix.CoreLibrary.Library.Common
Imports VistaDbUtil
Imports DemandTools.OSWrapper.FileSystemWrapper

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

    'mod 2.8.2.2

#Region "Find Dupes: Recive Downloaded Data From Web Service"


    ''' <summary>
    ''' Runs when a retrieve timer sees its download finish. It compares two counts: gridExGoodRows
    ''' is how many records were expected, and VistaDupeCount is how many rows are in the local
    ''' table. In file-master mode the two are set equal, so neither mismatch check below can fire
    ''' there. A failed check in interactive mode resets the wizard to step 0 and returns before the
    ''' grid is built.
    ''' </summary>
    Private Sub FindDupes_RecievedFieldData()

        Dim VistaDupeCount As Integer
        Dim curIdCount As Integer
        Dim gridExGoodRows As Integer

        ' Starts at 1 and goes up after each row, so it reaches 100 after 99 rows have been
        ' posted. With 1000 rows, a value of 500 shows "Populating duplicate groups 50%".
        curIdCount = 1
        StatusCtl.Stat_Status = "Building primary index"
        Application.DoEvents()
        ' PK_Id must exist before any lookup by Id, such as the Find calls in
        ' SetMasterAndScoreFromScoreDupeFind.
        VistaDbUtil.BuildVistaIndex(_vistaDbFileName, _dedupeObject, "PK_Id", "Id", True, True)

        ' Removing the missing IDs before counting means VistaDupeCount reflects only the rows
        ' that remain.
        If Not IsNothing(_getDataFields) AndAlso _getDataFields.NonDownLoadedIDs.Count > 0 Then
            cleanNonDownloadedData()
        End If

        VistaDupeCount = VistaDbUtil.VistaTableRowCount(_vistaDbFileName, _dedupeObject)
        StatusCtl.Stat_Status = "Populating duplicate groups 0%"
        Application.DoEvents()

        Using database As VistaDB.DDA.IVistaDBDatabase = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDB.VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)

            ' Add found dupe IDs to dup obj
            Using _DupeObject As VistaDB.DDA.IVistaDBTable = database.OpenTable(_dedupeObject, True, False)

                ' get all rows in the table
                _DupeObject.First()

                ' Every row gets its group key. In file mode the key comes from the loaded master
                ' hash, looked up by the row's Id; otherwise it is the DupeKey that found-dupe
                ' storage holds for that Id.
                While Not _DupeObject.EndOfTable
                    'update the table
                    If UseFileForMasters Then
                        _DupeObject.PutString("AlvoRix_dupeKey", _fileLoadedMasterHash(_DupeObject.Get("Id").Value))
                    Else
                        _DupeObject.PutString("AlvoRix_dupeKey",
                                          _foundDupeStorage.GetFoundDupesById(_DupeObject.Get("Id").Value).DupeKey)
                    End If

                    ' Post commits the key for the current row before Next moves on, so no row is
                    ' left unwritten.
                    _DupeObject.Post()
                    _DupeObject.Next()

                    ' update icon and display
                    curIdCount = curIdCount + 1
                    ' The status text and DoEvents run only once per 100 rows, which keeps the UI
                    ' responsive without slowing the loop.
                    If Math.IEEERemainder(curIdCount, 100).Equals(0) Then
                        StatusCtl.Stat_Status = "Populating duplicate groups " & (curIdCount / VistaDupeCount * 100).ToString("##") & "%"
                        Application.DoEvents()
                    End If
                End While
            End Using

            StatusCtl.Stat_Status = "Updating field attributes"
            Application.DoEvents()
            'update the field attributes, eg, mark dupeKey column as disallowing null values
            Using tableSchema As VistaDB.DDA.IVistaDBTableSchema = database.TableSchema(_dedupeObject)
                ' These attribute changes take effect only when AlterTable runs below, and they
                ' are applied after every row already has a key.
                tableSchema.DefineColumnAttributes("AlvoRix_dupeKey", False, True, False, False, "AlvoRix_dupeKey", Nothing)
                tableSchema.DefineColumnAttributes("AlvoRix_Score", False, False, False, False, "AlvoRix_Score", Nothing)
                tableSchema.DefineColumnAttributes("AlvoRix_Icon", False, False, False, False, "AlvoRix_Icon", Nothing)
                tableSchema.DefineColumnAttributes("AlvoRix_Use", False, False, False, False, "AlvoRix_Use", Nothing)
                tableSchema.DefineColumnAttributes("Id", False, True, False, False, "Id", Nothing)
                database.AlterTable(_dedupeObject, tableSchema)
            End Using
        End Using


        If UseBulkWhereConditionForMasters Then
            ' The bulk CSV is no longer needed once its rows are in the table. Any delete failure
            ' is swallowed, so a locked or missing file cannot stop the flow.
            If _BulkCsvFile.Length > 0 Then
                Try
                    'delete file
                    If Dir(_BulkCsvFile, FileAttribute.Normal) <> "" Then Kill(_BulkCsvFile)
                Catch ex As Exception
                End Try
            End If
        End If


        StatusCtl.Stat_Status = "Building secondary indexes"
        Application.DoEvents()
        ' IX_Grid orders rows by group key and then Id. It can only be built once the loop above
        ' has filled in every key.
        VistaDbUtil.BuildVistaIndex(_vistaDbFileName, _dedupeObject, "IX_Grid", "AlvoRix_dupeKey;Id", False, False)                'secondary index useful for widthdraw row or update/delete row
        VistaDbUtil.BuildVistaIndex(_vistaDbFileName, _dedupeObject, "IX_AlvoRix_Use", "AlvoRix_Use", False, False)

        StatusCtl.Stat_Status = "Filling dataset"
        Application.DoEvents()
        ' fill the dataset with data from the VistaDB table for use in binding and display
        If Not BatchProcess Or Not _mMergeAfterBatch Or Not UiCheckBoxUseSalesforceMerge.Checked Then
            Vista_ADO_Bridge_FillDataTableFromVistaData()
        End If


        If UseFileForMasters Then
            '************** mod 3.0 ********
            'we only need to fill the datatable if a) this is shown on screen or b) we have deleted some rows (implies we have set show prompt to true
            StatusCtl.Stat_Status = "Finding master records from loaded data"
            Application.DoEvents()
            ' The local row count is taken as the expected count here, which disables the
            ' download-mismatch checks for file-loaded masters.
            gridExGoodRows = VistaDupeCount
            ' This step deletes single-row groups and flags masters before any missing IDs are
            ' handled below.
            SetMasterFromFileLoadedIDs()
            If _getDataFields.NonDownLoadedIDs.Count > 0 Then
                Dim outFile As String = util.GetUniqueFileNameWithDate(StartupGlobals.DTGlobalFiles.baseDirLogFilesFull & "NonDownLoadedIds" & ".csv")
                Dim delSql As String = ""
                StringArrayToCsvFile(outFile, "Id", _getDataFields.NonDownLoadedIDs)
                ' Each missing ID is used as a group key, so every row in a group led by a record
                ' that does not exist is deleted. Doubling apostrophes keeps each ID a valid SQL
                ' string literal.
                For Each s As String In _getDataFields.NonDownLoadedIDs
                    delSql = "DELETE from " & _dedupeObject & " WHERE AlvoRix_DupeKey = '" & Replace(s, "'", "''") & "'"
                    VistaDbUtil.RunVistaSql(_vistaDbFileName, delSql)
                Next

                If Not BatchProcess Then
                    MsgBox("There were " & _getDataFields.NonDownLoadedIDs.Count & " ID's that were in the Master / Non-Master file that do not exist in Salesforce" & ControlChars.NewLine & ControlChars.NewLine &
                               "Non-found Id's can be found in the file: " & outFile)
                Else
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Read masters from file", _dedupeObject, _getDataFields.NonDownLoadedIDs.Count & " Id's in the input file do not exist in Salesforce.  Non-found Id's can be found in the file: " & outFile)
                End If
            End If
            ' Filling the dataset again picks up the deletions and the master flags set above.
            If Not BatchProcess Or _mShowPrompts Then
                Vista_ADO_Bridge_FillDataTableFromVistaData()
            End If
        Else
            ' Outside file mode, the expected count is the number of IDs held in found-dupe
            ' storage.
            gridExGoodRows = _foundDupeStorage.GetFoundDupesById.IDList.Length
            If Not IsNothing(_getDataFields) AndAlso _getDataFields.NonDownLoadedIDs.Count > 0 Then
                Dim outFile As String = util.GetUniqueFileNameWithDate(StartupGlobals.DTGlobalFiles.baseDirLogFilesFull & "NonDownLoadedIds" & ".csv")
                StringArrayToCsvFile(outFile, "Id", _getDataFields.NonDownLoadedIDs)
                If Not BatchProcess Then
                    MsgBox("There were " & _getDataFields.NonDownLoadedIDs.Count & " ID's that were attempted to be downloaded but do not exist in Salesforce" & ControlChars.NewLine & ControlChars.NewLine &
                           "Non-found Id's can be found in the file: " & outFile)
                Else
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Download Field Data", _dedupeObject, _getDataFields.NonDownLoadedIDs.Count & " Id's do not exist in Salesforce.  Non-found Id's can be found in the file: " & outFile)
                End If
            End If
        End If

        ' Score-based masters are written straight into the table, so the dataset has to be
        ' refilled for the grid to see the new icons and scores.
        If UseBulkWhereConditionForMasters = True And UseScoreBasedDeDuping = True Then
            SetMasterAndScoreFromScoreDupeFind()
            Vista_ADO_Bridge_FillDataTableFromVistaData()
        End If

        ' The download object is dropped here because nothing after this point reads it.
        _getDataFields = Nothing
        GC.Collect()

        'check for instance where there was something in the cursor (SF record count) but not queried down (say languages not on SF instance)
        If gridExGoodRows > 0 And VistaDupeCount <= 0 Then
            If BatchProcess And _mMergeAfterBatch Then
                'no records where queued for display..so no records where sucessfully merged
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Downloading dupe record fields", _dedupeObject, "0 records where downloaded from Salesforce for the potential " & gridExGoodRows & " duplicates, " & " Please check the log file to see if there was an issue downloading data")
            Else
                MsgBox("None of the " & gridExGoodRows & " records to be checked for duplicates were downloaded from Salesforce. Check the logfile for the error encountered when downloading data." & ControlChars.NewLine & ControlChars.NewLine & "Please rerun the duplicate query.")
                EnableNextPrev()
                StatusCtl.Stat_HideStatus()
                CurrentStep = 0
                NextPrevAsync(0)
                Return
            End If
        End If

        ' This is a partial download. For example, if 500 records were expected and 480 arrived,
        ' the user sees "Only 480 of the 500". In batch-merge mode the log is flushed, an optional
        ' task is created and the application exits with a failure result instead of merging an
        ' incomplete set.
        If gridExGoodRows > 0 And gridExGoodRows <> VistaDupeCount And VistaDupeCount <> 0 Then
            If BatchProcess And _mMergeAfterBatch Then
                'no records where queued for display..so no records where sucessfully merged
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Downloading dupe record fields", _dedupeObject, VistaDupeCount & " records where downloaded from Salesforce for the potential " & gridExGoodRows & " duplicates, " & " BATCH DEDUPE STOPPED. Please check the log file to see if there was an issue downloading data")
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then util.MakeTask("Single Table Dedupe Batch Results - 0 Objects Merged", "No records where merged for batch process of scenario: " & _mCurrentScenarioFile & " due to an issue downloading display data", 1)
                'return an error code of 1
                util.EndDemandTools(False)
                Return
            Else
                MsgBox("Only " & VistaDupeCount & " of the " & gridExGoodRows & " records to be checked for duplicates were downloaded from Salesforce. Check the logfile for the error encountered when downloading data." & ControlChars.NewLine & ControlChars.NewLine & "Please rerun the duplicate query.")
                EnableNextPrev()
                StatusCtl.Stat_HideStatus()
                CurrentStep = 0
                NextPrevAsync(0)
                Return
            End If
        End If

        ' The grid is built unless this is a batch run that merges without display.
        If Not BatchProcess Or Not _mMergeAfterBatch Then
            ' show records in grid
            StatusCtl.Stat_Status = "Building display grid"
            Application.DoEvents()
            ShowDupeGrid()
        End If


        ' set display of number of dupes
        SetLabelNumberDupesText()

        ' Status and navigation are restored before BatchProcessReady is raised, so listeners see
        ' a finished control.
        StatusCtl.Stat_HideStatus()
        EnableNextPrev()
        AlignHelpIcons()
        ' let DemandTool.vb know we are done
        RaiseEvent BatchProcessReady()
    End Sub

#End Region

    ''' <summary>
    ''' Each missing ID is removed from found-dupe storage. The rows deleted from the table are the
    ''' IDs that storage then lists as removed because of those records, which may be a different
    ''' set from the input list. The by-Id lookup is cleared last.
    ''' </summary>
    Private Sub cleanNonDownloadedData()
        For Each id As String In _getDataFields.NonDownLoadedIDs
            _foundDupeStorage.Remove(id)
        Next
        Vista_DeleteMultipleVistaRow(_foundDupeStorage.RemovedIdsDueToNonDownloadedRecords.ToArray(GetType(String)))
        _foundDupeStorage.GetFoundDupesById = Nothing
    End Sub

    ''' <summary>
    ''' Opens the table exclusively and positions on rows through PK_Id. Each potential-match parent
    ''' gets the master icon and the overall TotalScore. Each of its matches gets the slave icon and
    ''' the score stored with that match, so every group shares the same master score.
    ''' </summary>
    Private Sub SetMasterAndScoreFromScoreDupeFind()

        Using database As VistaDB.DDA.IVistaDBDatabase = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDB.VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)

            Using dupeObject As VistaDB.DDA.IVistaDBTable = database.OpenTable(_dedupeObject, False, False)
                dupeObject.ActiveIndex = "PK_Id"

                For Each ao As SingleObjectPotentalMatches In _getScoreBasedDupes.PotentialDupesDictionary.Values

                    dupeObject.Find("Id:'" & ao.ObjectId & "'", "PK_Id", False, False)
                    dupeObject.PutInt64("AlvoRix_Icon", DTConstants.ImageIdx.STD_Master)
                    dupeObject.PutInt64("AlvoRix_Score", _getScoreBasedDupes.TotalScore)

                    dupeObject.Post()

                    For Each child As DictionaryEntry In ao.PotentialMatches
                        dupeObject.Find("Id:'" & child.Key.ToString & "'", "PK_Id", False, False)
                        dupeObject.PutInt64("AlvoRix_Icon", DTConstants.ImageIdx.STD_Slave)
                        dupeObject.PutInt64("AlvoRix_Score", child.Value)
                        dupeObject.Post()
                    Next
                Next

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The SQL runs in a fixed order. First, groups with exactly one row are deleted; for example,
    ''' keys A, A, B leave only the two A rows. Then every remaining row is marked for use. The row
    ''' whose Id equals its group key gets icon 28 and score 99, and every other row gets icon 29
    ''' and score 0. Deleting first ensures singletons never get flagged.
    ''' </summary>
    Private Sub SetMasterFromFileLoadedIDs()

        Dim sb As New StringBuilder
        Dim sbList As New StringBuilder
        Dim sbUpd As New StringBuilder

        'mark anything that is not already marked by score, provided no ID can have no score and be a set to Use
        ' remove all dupe keys of 1

        sb.Append("DELETE FROM ")
        sb.Append(_dedupeObject)
        sb.Append(" WHERE alvorix_dupekey in (select sq.alvorix_dupekey from ")
        sb.Append("(select alvorix_dupekey, count(alvorix_dupekey) as gcount from ")

        sb.Append(_dedupeObject)
        sb.Append(" group by alvorix_dupekey having count(alvorix_dupekey) = 1 ) as sq)")


        'build list of all items were the dupe key is not the ID itself
        sbList.Append("select alvorix_dupekey from ")
        sbList.Append(_dedupeObject)
        sbList.Append(" where alvorix_dupekey not in (select alvorix_dupekey from ")
        sbList.Append(_dedupeObject)
        sbList.Append(" where (id = alvorix_dupekey))")


        'update all set master to = the ID and set the use
        sbUpd.Append("update ")
        sbUpd.Append(_dedupeObject)
        sbUpd.Append(" set alvorix_use = true; update ")

        sbUpd.Append(_dedupeObject)
        ' Several statements separated by semicolons are sent in one RunVistaSql call, so they
        ' execute in the order they were appended.
        sbUpd.Append(" set alvorix_icon = 28, alvorix_score = 99 where alvorix_dupekey = id; update ")

        'mark all non masters, anything that is not already set by score rule or ask user
        sbUpd.Append(_dedupeObject)
        sbUpd.Append(" set alvorix_icon = 29, alvorix_score = 0 where alvorix_dupekey != id;")

        VistaDbUtil.RunVistaSql(_vistaDbFileName, sb.ToString)
        VistaDbUtil.RunVistaSql(_vistaDbFileName, sbList.ToString)
        VistaDbUtil.RunVistaSql(_vistaDbFileName, sbUpd.ToString)


    End Sub


    ''' <summary>
    ''' Polls the bulk download on each tick and mirrors its progress into the status control. Only
    ''' the Hours, Minutes and Seconds parts are shown, so 1 h 2 m 5 s reads "01:02:05" and any
    ''' whole days are dropped.
    ''' </summary>
    Private Sub RetrieveTimerTickBulk(ByVal sender As Object, ByVal e As System.EventArgs) Handles RetrieveTimerBulk.Tick
        Dim ts As TimeSpan = Date.Now.Subtract(_getDataFieldsBulk.IDS_startTime)
        StatusCtl.Stat_max = _getDataFieldsBulk.IDS_TotalCount
        StatusCtl.Stat_currentValue = _getDataFieldsBulk.IDS_CurCount
        StatusCtl.Stat_totalTime = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")
        If StatusCtl.IsCancelled Then
            ' On cancel, the timer is stopped and the wizard reset to step 0. The flag is cleared
            ' last so the next run does not start already cancelled.
            RetrieveTimerBulk.Enabled = False
            EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            CurrentStep = 0
            NextPrevAsync(0)
            StatusCtl.IsCancelled = False
        ElseIf _getDataFieldsBulk.IDS_Done Then

            ' stop the timer
            RetrieveTimerBulk.Enabled = False
            ' now Go find those dupes based on the web service query
            FindDupes_RecievedFieldData()
        End If


    End Sub


    ''' <summary>
    ''' Works the same way as the bulk tick handler, but reads its progress and completion from
    ''' _getDataFields.
    ''' </summary>
    Private Sub RetrieveTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RetrieveTimer.Tick
        Dim ts As TimeSpan = Date.Now.Subtract(_getDataFields.IDS_startTime)
        StatusCtl.Stat_max = _getDataFields.IDS_totalCount

        StatusCtl.Stat_currentValue = _getDataFields.IDS_curCount
        StatusCtl.Stat_totalTime = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")
        If StatusCtl.IsCancelled Then
            RetrieveTimer.Enabled = False
            EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            CurrentStep = 0
            NextPrevAsync(0)
            StatusCtl.IsCancelled = False
        ElseIf _getDataFields.IDS_Done Then
            ' stop the timer
            RetrieveTimer.Enabled = False
            ' now Go find those dupes based on the web service query
            FindDupes_RecievedFieldData()
        End If
    End Sub

#Region "Display and Manage the List of Found Duplicates: Fields"

    ''' <summary>
    ''' Builds two parallel arrays of field names and type codes for the download. Each append grows
    ''' both arrays by one slot, and itemCount is always the next free index. The added fields are
    ''' id, AccountId for contacts, ownerid when the object's metadata has OwnerId, master-rule
    ''' fields, CreatedDate and LastModifiedDate. Each is added only when not already listed and,
    ''' for the rule and date fields, only when present in the metadata.
    ''' </summary>
    Private Sub FindDupes_GetDisplayFieldsAndTypes(ByRef flist As String(), ByRef tlist As Integer(), Optional isBulkDownload As Boolean = False)
        Dim iFieldTypes() As Integer
        Dim iFieldNames() As String
        Dim i As Integer
        Dim itemCount As Integer = 0
        ' Both outputs start as Nothing, so the first ReDim Preserve creates a one-element array
        ' instead of extending the caller's arrays.
        flist = Nothing
        tlist = Nothing


        ' A batch merge that skips display needs only the Id, so the user's display selection is
        ' ignored here.
        If BatchProcess And _mMergeAfterBatch And UiCheckBoxUseSalesforceMerge.Checked Then
            '1.9.5.4 - Mod for the merge the batch without displaying the dupes - set iFieldNames(0) to "id" 
            ReDim iFieldNames(0)
            ReDim iFieldTypes(0)
            iFieldNames(0) = "id"
            iFieldTypes(0) = 5
        Else

            iFieldNames = fsShowFields.FieldSelectFields
            iFieldTypes = fsShowFields.FieldSelectTypes
        End If


        ' add all fields to retrieve value into display value and test with old value named c_display_fields
        For i = 0 To UBound(iFieldNames)
            ' In a bulk download, relationship names containing a dot are left out of the list.
            If isBulkDownload And iFieldNames(i).Contains(".") Then
                'no changes for field names to iterate with dot syntax
            Else
                ReDim Preserve flist(itemCount)
                flist(itemCount) = iFieldNames(i)
                ReDim Preserve tlist(itemCount)
                tlist(itemCount) = iFieldTypes(i)
                itemCount += 1
            End If

        Next

        ' The id field is always added, with type code 5, if the user did not pick it.
        If Not InListArray("id", flist, False) Then
            ReDim Preserve flist(itemCount)
            ReDim Preserve tlist(itemCount)
            flist(itemCount) = "id"
            tlist(itemCount) = 5
            itemCount += 1
        End If


        'bug 3170
        If _dedupeObject.ToLower.Equals("contact") Then
            If Not InListArray("AccountId", flist, False) Then
                ReDim Preserve flist(itemCount)
                ReDim Preserve tlist(itemCount)
                flist(itemCount) = "AccountId"
                tlist(itemCount) = 5
                itemCount += 1
            End If
        End If

        If StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject).Select("Field = 'OwnerId'").Length > 0 Then
            If Not InListArray("ownerid", flist, False) Then
                ReDim Preserve flist(itemCount)
                ReDim Preserve tlist(itemCount)
                flist(itemCount) = "ownerid"
                tlist(itemCount) = 5
                itemCount += 1
            End If
        End If
        ' mod 200.4.2 - Bug 1141 make sure Created, modified fields are downloaded if necessary on the fly

        If checkListBoxDT_MasterRules.ItemsChecked Then

            ' Master rules are read from the first checked rule file, and each rule field found in
            ' the object's metadata is downloaded so the rules can be evaluated locally.
            Dim dh As DTdataStore = New DTdataStore
            Dim myMasterRulesContainer As DTdataStore.MasterRules = New DTdataStore.MasterRules
            dh.DeSerializeFromFile(checkListBoxDT_MasterRules.FirstCheckedItemValue, myMasterRulesContainer, myMasterRulesContainer.GetType)
            If myMasterRulesContainer.FieldListCount > 0 Then
                For Each f As String In myMasterRulesContainer.FieldList()
                    If FieldInMeta(StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject), f) Then
                        If isBulkDownload And f.Contains(".") Then
                            'no changes for field names to iterate with dot syntax
                        Else
                            If Not InListArray(f, flist, False) Then
                                ReDim Preserve flist(itemCount)
                                ReDim Preserve tlist(itemCount)
                                flist(itemCount) = f
                                tlist(itemCount) = getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject), f)
                                itemCount += 1
                            End If
                        End If
                    End If
                Next
            End If
        End If

        ' The two date fields are added last and only when the object's metadata defines them.
        If Not InListArray("CreatedDate", flist, False) Then
            If FieldInMeta(StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject), "CreatedDate") Then
                ReDim Preserve flist(itemCount)
                ReDim Preserve tlist(itemCount)
                flist(itemCount) = "CreatedDate"
                tlist(itemCount) = getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject), "CreatedDate")
                itemCount += 1
            End If
        End If
        If Not InListArray("LastModifiedDate", flist, False) Then
            If FieldInMeta(StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject), "LastModifiedDate") Then
                ReDim Preserve flist(itemCount)
                ReDim Preserve tlist(itemCount)
                flist(itemCount) = "LastModifiedDate"
                tlist(itemCount) = getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject), "LastModifiedDate")
                itemCount += 1
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds an Owner.Name column and fills each row with the user full name for that row's OwnerId.
    ''' This relies on an OwnerId column, which the field list includes when the object's metadata
    ''' has one.
    ''' </summary>
    Private Sub FindDupes_addUserNameFieldBulk()
        Dim f As String() = {"Owner.Name"}

        Dim strSql As String = ""

        BuildVistaTableFromColumns(_vistaDbFileName, _dedupeObject, f, strSql, "", Nothing, True)

        Using database As VistaDB.DDA.IVistaDBDatabase = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDB.VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)

            ' Add found dupe IDs to dup obj
            Using _DupeObject As VistaDB.DDA.IVistaDBTable = database.OpenTable(_dedupeObject, True, False)

                ' get all rows in the table
                _DupeObject.First()

                While Not _DupeObject.EndOfTable
                    'update the table
                    _DupeObject.PutString("Owner.Name", StartupGlobals.DTGlobalMetaData.UserMetaInforation.GetFullName(_DupeObject.Get("OwnerId").Value))
                    _DupeObject.Post()
                    _DupeObject.Next()

                End While
            End Using
        End Using
    End Sub

#End Region

#Region "Display and Manage the List of Found Duplicates: Groupings"

    Private Sub SetLabelNumberDupesText()
        ' This is skipped for a batch merge, where the dataset may never have been filled.
        If Not BatchProcess Or Not _mMergeAfterBatch Then
            ' The grid's rows are counted as groups, and the selected count is the rows whose
            ' AlvoRix_Use is true.
            LabelNumberDupes.Text = _vistaLinkedDataSet.Tables(_dedupeObject).Rows.Count & My.Resources.SingleTableDedupe_SetLabelNumberDupesText___ & _dedupeObject & My.Resources.SingleTableDedupe_SetLabelNumberDupesText__Records_in_ & GridEXDupes.GetRows.Length & My.Resources.SingleTableDedupe_SetLabelNumberDupesText__Groups & _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_Use").Length & My.Resources.SingleTableDedupe_SetLabelNumberDupesText__selected_
        End If
    End Sub

#End Region

#Region "Associated Vista Provider Objects and Methods"

    ''' <summary>
    ''' Defines the four bookkeeping columns added to every dedupe table. The key column is one
    ''' character longer than the longest group string; for example, a longest group string of 18
    ''' gives a length of 19.
    ''' </summary>
    Private Function GetStdVistaFields() As VistaField()
        Dim iStdFields(3) As VistaField
        iStdFields(0) = New VistaField
        iStdFields(0).FieldName = "AlvoRix_dupeKey"
        iStdFields(0).FieldType = VistaDB.VistaDBType.NVarChar
        iStdFields(0).DefaultValue = ""
        iStdFields(0).FieldLength = _foundDupeStorage.MaxGroupStringLength + 1
        iStdFields(1) = New VistaField
        iStdFields(1).FieldName = "AlvoRix_Use"
        iStdFields(1).FieldType = VistaDB.VistaDBType.Bit
        iStdFields(1).DefaultValue = "False"
        iStdFields(2) = New VistaField
        iStdFields(2).FieldName = "AlvoRix_Icon"
        iStdFields(2).FieldType = VistaDB.VistaDBType.BigInt
        iStdFields(2).DefaultValue = 31
        iStdFields(3) = New VistaField
        iStdFields(3).FieldName = "AlvoRix_Score"
        iStdFields(3).FieldType = VistaDB.VistaDBType.BigInt
        iStdFields(3).DefaultValue = "0"
        Return iStdFields
    End Function

    ''' <summary>
    ''' Every branch leaves the text ending in " AND ". Cutting four characters removes "AND " and
    ''' leaves one trailing space. With no conditions and a non-lead object, only "WH" remains,
    ''' which is shorter than 6, so the result is empty. For leads without conditions, the result is
    ''' "WHERE  (isConverted = False) ".
    ''' </summary>
    Private Function BuildWhere() As String
        Dim mSqlBuilder As New StringBuilder

        mSqlBuilder.Length = 0
        ' load dupeQuery 
        If RadioButtonUseConditions.Checked Then
            mSqlBuilder.Append("WHERE ")
            mSqlBuilder.AppendLine(whereCondObject3.wc_SOQL)
            mSqlBuilder.Append(" AND ")
        Else
            mSqlBuilder.Append("WHERE ")
        End If
        ' mod 2.8.2 add ability to exclude converted leads.
        If _dedupeObject.ToLower.Equals("lead") Then
            'we always want to ignore converted leads
            mSqlBuilder.Append(" (isConverted = False) AND ")
        End If
        ' Works only because every path above appends exactly one trailing " AND " or the bare
        ' "WHERE ", both of which are at least four characters long.
        mSqlBuilder.Length -= 4
        If mSqlBuilder.Length < 6 Then mSqlBuilder.Length = 0

        Return mSqlBuilder.ToString
    End Function

    ''' <summary>
    ''' Follows the same trimming rules as BuildWhere, but uses the bulk condition control. When
    ''' includeWhere is False, the leading six-character "WHERE " is removed, so leads without
    ''' conditions give " (isConverted = False) ".
    ''' </summary>
    Private Function BuildWhereBulk(Optional includeWhere As Boolean = True) As String

        Dim mSqlBuilder As New StringBuilder

        mSqlBuilder.Length = 0
        ' load dupeQuery 
        If RadioButtonUseConditionsBulk.Checked Then
            mSqlBuilder.Append("WHERE ")
            mSqlBuilder.AppendLine(WhereCondBulk.wc_SOQL)
            mSqlBuilder.Append(" AND ")
        Else
            mSqlBuilder.Append("WHERE ")
        End If
        ' mod 2.8.2 add ability to exclude converted leads.
        If _dedupeObject.ToLower.Equals("lead") Then
            'we always want to ignore converted leads
            mSqlBuilder.Append(" (isConverted = False) AND ")
        End If
        mSqlBuilder.Length -= 4
        If mSqlBuilder.Length < 6 Then mSqlBuilder.Length = 0
        ' The prefix is removed only from a non-empty clause, so an empty result stays empty.
        If mSqlBuilder.Length > 0 And Not includeWhere Then mSqlBuilder.Remove(0, 6)
        Return mSqlBuilder.ToString
    End Function

#End Region


End Class
