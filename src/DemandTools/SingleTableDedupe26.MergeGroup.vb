' Runs the merge of one duplicate group in Single Table Dedupe. MergeGroup takes the next group
' key, looks up its icon in the local VistaDB table, and works out the master, the non-master IDs
' and any master field updates. It then writes those fields to the master, logs each pair, can
' move contacts to the master's account, and hands the group to _dtMergeObjs.StartProcess.
' LogSlaveMerges reads owners and an optional extra field from Salesforce into CSV files and the
' global log. Every failure path logs an error and calls EndMergeGroup(True) so the batch can move
' on.
Imports Janus.Windows.UI.CommandBars
Imports System.Text
Imports Janus.Windows
Imports System.IO
Imports DemandTools.sForceDT
Imports System.Text.RegularExpressions

Partial Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Takes one key from the end of _mergeGroupsBatch and runs it through validation, master
    ''' update, logging and the merge start. Each failed check clears tOK instead of returning at
    ''' once, so the failure always ends in the single EndMergeGroup(True) call in the Else branch.
    ''' The master update and the logging steps return early through their own EndMergeGroup(True)
    ''' calls.
    ''' </summary>
    Private Sub MergeGroup(Optional showEndMsg As Boolean = False)
        Dim skeyIcon As DTConstants.ImageIdx
        ' Filled by whichever rule path runs below; if none runs, updateFields stays Nothing and
        ' the master update step is skipped.
        Dim updateFields(), updateFieldsOwnerValue(), updateFieldsLogValue() As String
        Dim masterId As String = ""
        Dim masterOwnerId As String
        Dim slaves() As String
        Dim slaveCount As Integer = 0
        ' Collects the master's field updates so they go to Salesforce in one forced batch before
        ' the merge starts.
        Dim masterUpdate As New sForceDT.BatchUpdateObjects
        'do all time checks here so that scheduled tasks will be stopped by updates
        Dim tOK As Boolean = True
        'service duty must check to ensure that the login has not expired, if expired it will attempt to re-login
        CheckSessionTime(False, True)

        ' Marks the start of this group's processing in the shared _startTime field.
        _startTime = Now

        If UiProgressBarMerge.Visible Then
            UiProgressBarMerge.Value += 1
            ' The time-left text is read with the batch index before it is decremented a few lines
            ' below.
            LabelNumberDupes.Text = My.Resources.SingleTableDedupe_MergeGroup_Merge_time_left__ & _mergeTimeLeft(_mergeGroupsBatchIdx)
        End If

        'assign the current skey values
        Dim skey As String = _mergeGroupsBatch(_mergeGroupsBatchIdx - 1)
        ' The batch is used like a stack, from the last key back. Example: with three keys and an
        ' index of 3, element 2 is used, the index becomes 2, and the array shrinks to elements 0
        ' and 1. When the last key is taken (index 0), the array is left as it is.
        _mergeGroupsBatchIdx -= 1
        'remove the processed skey from the array
        If _mergeGroupsBatchIdx > 0 Then ReDim Preserve _mergeGroupsBatch(_mergeGroupsBatchIdx - 1)

        ' ShowEndMsg is set here and again after Reset below, before StartProcess.
        _dtMergeObjs.ShowEndMsg = showEndMsg

        masterUpdate.tableName = _dedupeObject

        StatusCtl.Stat_StatusTextOnly()
        StatusCtl.Stat_Status = "Updating merge fields on master"
        StatusCtl.Stat_ShowStatus()

        _lfData = New DTGlobals.LogFileEntry()
        _lfData.Action = "Dedupe action for single group started"
        _lfData.DemandToolsComponent = Text
        _lfData.SalesforceObject = _dedupeObject
        DTGlobalLogFile.WriteLog(_lfData)

        ' An empty custom separator falls back to a line break for text area merge values.
        If TextBoxCustom.Text.Length.Equals(0) Then
            _mergeTextAreaSep = vbCrLf
        Else
            _mergeTextAreaSep = TextBoxCustom.Text
        End If

        ' The icon stored on the group's first usable row decides how the master and non-master
        ' IDs are found.
        skeyIcon = GetFirstGroupIconVista(skey)

        Select Case skeyIcon
            Case DTConstants.ImageIdx.SingleTable_GoldObject, DTConstants.ImageIdx.SingleTable_GoldRedObject
                ' get and assign globals for status if this merge by field rules
                GetMasterSlavesVista(skey, masterId, slaves)
                ' A group with no chosen master or no other objects cannot be merged, so it is
                ' logged as failed.
                If masterId.Length = 0 Or IsNothing(slaves) Then
                    _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "Master not selected or no servant objects")
                    DTGlobalLogFile.IncrementErrorCount()
                    DTGlobalLogFile.WriteLog(_lfData)
                    tOK = False
                Else
                    ' A failure while building update data is logged and the group is not merged.
                    Try
                        ' Update data is only built when a retrieve field list exists; otherwise
                        ' no master fields are changed and the merge still goes ahead.
                        If IsNothing(_mergeData.RetrieveFieldList) = False AndAlso _mergeData.RetrieveFieldList.Length > 0 Then
                            If UiCheckBoxFieldRules.Checked _
                                Then
                                ' Field rules can also return log values and the master owner
                                ' through the ByRef arguments.
                                Merge_GetUpdateMergeDataVistaFieldRules(masterId,
                                                                        slaves,
                                                                        _mergeData.FieldRulesDataSet,
                                                                        "tempload",
                                                                        updateFields,
                                                                        updateFieldsOwnerValue,
                                                                        updateFieldsLogValue,
                                                                        masterOwnerId)
                            Else
                                ' UI rules fill updateFields and owner values from the update and
                                ' merge lists; updateFieldsLogValue is not set on this path.
                                Merge_GetUpdateMergeDataVistaUIRules(masterId,
                                                                     slaves,
                                                                     _mergeData.UpdateList,
                                                                     _mergeData.MergeList,
                                                                     "tempload",
                                                                     updateFields,
                                                                     updateFieldsOwnerValue,
                                                                     masterOwnerId)
                            End If
                        End If
                    Catch ex As Exception
                        _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", ex.Message)
                        DTGlobalLogFile.IncrementErrorCount()
                        DTGlobalLogFile.WriteLog(_lfData)
                        tOK = False
                    End Try
                End If
            ' Override groups carry their own custom merge data, which gives the master and the
            ' field values directly instead of using the rule builders.
            Case DTConstants.ImageIdx.STD_Override
                ' custom merge data is present, parse it
                CustomMergeParse(_foundDupeStorage.Item(skey).CustomMergeData, masterId, masterOwnerId, updateFields, updateFieldsOwnerValue,
                                 updateFieldsLogValue)
                Dim allMergeObjects As String()
                ' Every ID in the group is fetched so that the master can be checked against it
                ' and the rest become the non-master list.
                allMergeObjects = GetIDsVista(skey, True, -1)
                ' A master that is not among the group's objects fails the group. The loop below
                ' still runs, but tOK is already False.
                If Not InListArray(masterId, allMergeObjects, False) Then
                    _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "Master not part of selected objects")
                    DTGlobalLogFile.IncrementErrorCount()
                    DTGlobalLogFile.WriteLog(_lfData)
                    tOK = False
                End If

                For Each tID As String In allMergeObjects
                    If tID.Equals(masterId) = False Then
                        ' The array grows by one slot for each ID that is not the master. Example:
                        ' IDs {A, M, B} with master M give slaves {A, B} and slaveCount 2.
                        ReDim Preserve slaves(slaveCount)
                        slaves(slaveCount) = tID
                        slaveCount += 1
                    End If
                Next

                ' A group made only of the master has nothing to merge.
                If slaveCount = 0 Then
                    _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "No Objects to merge")
                    DTGlobalLogFile.IncrementErrorCount()
                    DTGlobalLogFile.WriteLog(_lfData)
                    tOK = False
                End If

            ' Any icon other than the gold, gold-red or override values means the group has no
            ' master.
            Case Else
                'NoMatches
                _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "No Master Object")
                DTGlobalLogFile.IncrementErrorCount()
                DTGlobalLogFile.WriteLog(_lfData)
                tOK = False
        End Select

        If tOK Then
            ' The master fields are written here only when there is update data and the Salesforce
            ' merge option is unchecked.
            If Not IsNothing(updateFields) And Not UiCheckBoxUseSalesforceMerge.Checked Then
                DTGlobalLogFile.WriteFlistDlistUpdate(updateFields,
                                                      updateFieldsOwnerValue,
                                                      masterId,
                                                      _dedupeObject,
                                                      "Updating fields on Master Object")
                masterUpdate.addUpdateObject(masterId, updateFields, updateFieldsOwnerValue, updateFieldsLogValue, "")
                ' forceUpdate sends the batch now, so the master's new values are in Salesforce
                ' before any child objects are moved.
                masterUpdate.forceUpdate()

                ' If the master update fails, this group stops before any merge work, so no
                ' non-master objects are merged into a master left unchanged.
                If masterUpdate.updateResults.ErrorCount > 0 Then
                    DTGlobalLogFile.QuickWriteLogEntry("Singe Table Dedupe",
                                                       "Updating fields on master object",
                                                       _dedupeObject,
                                                       "Could not update fields on master object, merge for this object stopped. Error: " &
                                                           masterUpdate.updateResults.ErrorText)
                    EndMergeGroup(True)
                    Exit Sub
                End If

                ' After a successful Salesforce update, the same values are applied through the
                ' local non-SFDC master field routine.
                Merge_NonSFDCUpdateMasterFieldsVista(masterId, updateFields, updateFieldsOwnerValue, updateFieldsLogValue)
            End If

            StatusCtl.Stat_Status = "Logging merge objects"
            Dim logField As String
            If UiCheckBoxExtraField.Checked Then
                logField = UiComboBoxLogField.Text
            Else
                logField = ""
            End If
            ' LogSlaveMerges returns False when owners or log fields could not be read, and that
            ' stops the group before merging.
            If LogSlaveMerges(masterId, slaves, logField) = False Then
                EndMergeGroup(True)
                Exit Sub
            End If

            StatusCtl.Stat_Status = "Merging sub objects"

            ' The status timer and the _mergeGroup fields hold the current group's state while the
            ' merge object works.
            TimerRefreshStatus.Enabled = True
            _mergeGroupKey = skey
            _mergeGroupSlaves = slaves
            _mergeCount += 1
            ' The counters grow before the merge runs. Example: one master with three others adds
            ' 1 to _mergeCount and 3 to _mergedObjectCount.
            _mergedObjectCount += slaves.Length

            ' The contact check ignores case. Reparenting only runs when the global pre-merge
            ' option is on.
            If _dedupeObject.ToLower.Equals("contact") Then
                If StartupGlobals.DTGlobalPrims.STD_ReparentContactsPreMerge = True Then
                    ReParentContactsVista(masterId, slaves)
                End If
            End If

            ' Reset is called before every property of the merge object is set for this group.
            _dtMergeObjs.Reset()
            _dtMergeObjs.PassThroughStatus = "Key: " & _mergeGroupKey
            ' Inactive owner handling comes from the reassign radio buttons through
            ' InactiveException.
            _dtMergeObjs.FixInactive = InactiveException()
            _dtMergeObjs.MasterID = masterId
            _dtMergeObjs.MasterOwnerID = masterOwnerId
            _dtMergeObjs.SlaveIDs = slaves
            _dtMergeObjs.Objecttype = _dedupeObject
            _dtMergeObjs.childObjectTable = _childObjectDataTable
            _dtMergeObjs.childObjectsToUse = checkListBoxDT_MergeObjects.CheckedItemTagArray
            ' The reassign-owner table is chosen by object name from _reassignOwnerDataSet.
            _dtMergeObjs.ReassignOwnerTable = _reassignOwnerDataSet.Tables(_dedupeObject)
            _dtMergeObjs.ShowEndMsg = showEndMsg

            If UiCheckBoxExtraField.Checked Then
                _dtMergeObjs.LogField = UiComboBoxLogField.Text
            Else
                _dtMergeObjs.LogField = ""
            End If

            _dtMergeObjs.CampaignUseMaster = UiRadioButtonMaster.Checked

            _dtMergeObjs.ReparentClonedCustom = UiCheckBoxReparentClone.Checked
            ' Opportunities always force clone reparenting, whatever the checkbox says.
            _dtMergeObjs.ForceCloneReparent = _dedupeObject.ToLower.Equals("opportunity")
            _dtMergeObjs.StartProcess()
        Else
            EndMergeGroup(True)
        End If

    End Sub

    ''' <summary>
    ''' Reads the icon of the first row marked for use under the given key from the local VistaDB
    ''' file. The key is escaped before it goes into the query. When no row can be read, dR(0)
    ''' throws and -1 is returned.
    ''' </summary>
    Private Function GetFirstGroupIconVista(dupeKey As String) As Integer
        Dim sel As String = "select top 1 AlvoRix_Icon from [" & _dedupeObject & "] WHERE AlvoRix_Use = True and AlvoRix_dupeKey = '" & escapeSingleQuotes(dupeKey, False) & "'"

        Using vistaConn As New VistaDB.Provider.VistaDBConnection("data source = '" & escapeSingleQuotes(_vistaDbFileName, False) & "'")

            vistaConn.Open()
            Using vistaCmd As New VistaDB.Provider.VistaDBCommand
                vistaCmd.CommandText = sel
                vistaCmd.Connection = vistaConn
                Using dR As VistaDB.Provider.VistaDBDataReader = vistaCmd.ExecuteReader
                    Try
                        dR.Read()
                        Return dR(0)
                    Catch ex As Exception
                        Return -1
                    End Try
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Moves non-master contacts to their master's account for each group in msData whose key is in
    ''' keysToUse, all in one batch update. A restore CSV with old and new account IDs is written
    ''' only when at least one contact was queued. forceUpdate runs even if nothing was added.
    ''' </summary>
    Private Sub ReParentContactsBatch(ByRef msData As MasterSlaveStorage, keysToUse As String())
        Dim fieldList(), fieldVals(0) As String
        fieldList = {"AccountID"}
        Dim contactUpdate As New sForceDT.BatchUpdateObjects
        Dim skeyMSData As MasterSlaveSet
        Dim reparentString As New StringBuilder
        Dim reparented As Boolean = False

        reparentString.AppendLine("ContactId,PreviouseAccountId,NewAccountId")
        contactUpdate.tableName = "Contact"

        For Each key As String In msData.GroupKeys
            If inStringArray(key, keysToUse) = True Then
                skeyMSData = msData.Item(key)
                'Not all contacts have accounts so ... cannot parent to nothing
                If skeyMSData.MasterAccountID.Length = 0 Then
                Else
                    fieldVals(0) = skeyMSData.MasterAccountID
                    For slaveScouter As Integer = 0 To skeyMSData.SlaveCount - 1
                        ' A contact already under the master's account is neither updated nor
                        ' written to the restore file.
                        If skeyMSData.SlaveAccountIDs(slaveScouter).Equals(skeyMSData.MasterAccountID) Then Continue For
                        contactUpdate.addUpdateObject(skeyMSData.Slaves(slaveScouter), fieldList, fieldVals, Nothing, "")
                        reparentString.AppendLine(skeyMSData.Slaves(slaveScouter) & "," & skeyMSData.SlaveAccountIDs(slaveScouter) & "," & skeyMSData.MasterAccountID)
                        reparented = True
                    Next
                End If
            End If
        Next

        If reparented = True Then
            StringBuilderFileExport(reparentString,
                                    GetUniqueFileName(StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & "ContactReparentRestore", "csv", "yyyyMMdd"))
        End If

        contactUpdate.forceUpdate()
    End Sub

    ''' <summary>
    ''' Reads the current AccountId of the master and each non-master contact from the local table,
    ''' then moves those under another account to the master's account. Example: a master in account
    ''' X and non-masters in X and Y update only the one in Y and record "id,Y,X". Any exception
    ''' ends the method silently, including one from a duplicate Id in the reader.
    ''' </summary>
    Private Sub ReParentContactsVista(masterId As String, slaves As String())
        Dim masterAccount, slaveAccount, updateListIds(), updateListFieldValue(0) As String
        Dim newParentFieldList() As String
        Dim indexCount As String
        Dim idToAccountHash As New Hashtable
        Dim backupFileData As New StringBuilder
        backupFileData.AppendLine("ContactId,PreviouseAccountId,NewAccountId")
        Try
            Dim selCont As New StringBuilder
            ' Builds one IN list holding the master and all non-master IDs, each escaped and
            ' quoted.
            selCont.Append("SELECT Id, AccountId FROM [" & _dedupeObject & "] WHERE Id IN(")
            selCont.Append("'" & escapeSingleQuotes(masterId, False) & "',")
            For Each slaveRow As String In slaves
                selCont.Append("'" & escapeSingleQuotes(slaveRow, False) & "',")
            Next
            ' Drops the comma after the last quoted ID before the list is closed.
            selCont.Length -= 1
            selCont.Append(")")

            Using vistaConn As New VistaDB.Provider.VistaDBConnection("data source = '" & escapeSingleQuotes(_vistaDbFileName, False) & "'")
                vistaConn.Open()
                Using vistaCmd As New VistaDB.Provider.VistaDBCommand
                    vistaCmd.CommandText = selCont.ToString()
                    vistaCmd.Connection = vistaConn
                    Using dR As VistaDB.Provider.VistaDBDataReader = vistaCmd.ExecuteReader
                        While dR.Read
                            idToAccountHash.Add(dR(0), DbVarAsString(dR(1)))
                        End While
                    End Using
                End Using
            End Using

            masterAccount = idToAccountHash.Item(masterId)
            updateListIds = Nothing
            indexCount = 0
            newParentFieldList = {"AccountID"}
            updateListFieldValue(0) = masterAccount
            ' A master without an account gives nothing to move contacts to, so no update is made.
            If masterAccount.Length.Equals(0) Then Exit Sub

            For Each slaveId As String In slaves
                slaveAccount = idToAccountHash.Item(slaveId)
                ' This comparison assumes every non-master ID was returned by the query. A missing
                ' one throws and is caught below.
                If slaveAccount.Equals(masterAccount) = False Then
                    backupFileData.AppendLine(slaveId & "," & slaveAccount & "," & masterAccount)
                    ReDim Preserve updateListIds(indexCount)
                    updateListIds(indexCount) = slaveId
                    indexCount += 1
                End If
            Next

            If indexCount > 0 Then
                Dim ufOp As New sForceDT
                ufOp.UpdateObjectsFromIDs("Contact",
                                          updateListIds,
                                          newParentFieldList,
                                          updateListFieldValue,
                                          Nothing)

                ' The restore file is written only after the update call returns, and only when at
                ' least one contact changed.
                StringBuilderFileExport(backupFileData,
                                        GetUniqueFileName(StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & "ContactReparentRestore", "csv", "yyyyMMdd"))

            End If
        Catch ex As Exception
            'just let the broken contact be
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when the group must not be merged. Writes every non-master to the merge record
    ''' file and those with a different owner than the master to the owner-change file. Then adds
    ''' one "Merge to Master" log entry per non-master. The master is appended to the ID list only
    ''' for the Salesforce read and removed again afterwards.
    ''' </summary>
    Private Function LogSlaveMerges(masterId As String, slaves As String(), xtraLogField As String) As Boolean
        Dim masterLogFieldVal, slaveLogFieldVal, masterOwner As String
        masterLogFieldVal = ""
        slaveLogFieldVal = ""
        Dim objData As New DataSet
        Dim objFields As DataTable
        Dim _sf As New sForceDT
        Dim timeLogger As DTGlobals.LogFileEntry

        ' Id is always read, so naming it again as the extra field would add a duplicate column.
        If xtraLogField.ToLower.Equals("id") Then xtraLogField = ""
        ' The extra field is also dropped when fieldExists finds no "Name" entry in the object's
        ' metadata.
        If fieldExists(DTGlobalMetaData.MetaDataTable(_dedupeObject), "field", "Name") = False Then xtraLogField = ""

        'Bring back owner - if active, just merge.  If not, pass owner ID and dont merge
        Try
            ' slaves is a ByVal parameter, so growing it here only changes this method's copy, not
            ' the caller's array.
            ReDim Preserve slaves(UBound(slaves) + 1)
            slaves(UBound(slaves)) = masterId
            objFields = objData.Tables.Add("LogFields")
            objFields.Columns.Add("Id", GetType(String))
            If xtraLogField.Length.Equals(0) = False Then objFields.Columns.Add(xtraLogField, GetType(String))
            objFields.Columns.Add("OwnerId", GetType(String))
            ' The "" default gives objects without an OwnerId field an empty owner instead of
            ' DBNull.
            objFields.Columns("OwnerId").DefaultValue = ""
            If STD_Util.FieldInMeta(DTGlobalMetaData.MetaDataTable(_dedupeObject), "OwnerId") Then
                ' Trim(",") removes the trailing comma when there is no extra field. Example:
                ' "Id,OwnerID," becomes "Id,OwnerID".
                _sf.RetreiveIntoDataSet(objData, ("Id,OwnerID," & xtraLogField).Trim(","), _dedupeObject, slaves, "LogFields")
            Else
                _sf.RetreiveIntoDataSet(objData, ("Id," & xtraLogField).Trim(","), _dedupeObject, slaves, "LogFields")
            End If
            'always bring back field for logging

            ReDim Preserve slaves(UBound(slaves) - 1)
            ' If the master row was not returned, indexing (0) throws and the outer Catch reports
            ' the group as failed.
            masterOwner = objFields.Select("Id = '" & masterId & "'")(0)("OwnerId")
            ' The selection covers every non-master row. The IDs are joined into a quoted,
            ' comma-separated list for the DataTable filter.
            Dim serveOwnerNotMatch() As DataRow = objFields.Select("Id IN (" & strArray2CSV(slaves, ",", "'", "", "") & ")")

            If serveOwnerNotMatch.Length > 0 Then
                Try
                    If xtraLogField.Length > 0 Then masterLogFieldVal = GetLogField(objFields, masterId, xtraLogField) Else masterLogFieldVal = ""

                    ' Append mode creates the merge record file if it is missing. No header is
                    ' written here.
                    Using fs As New System.IO.FileStream(_NonSfdcMerge_MergeRecordFileName, System.IO.FileMode.Append)
                    Using w As New System.IO.StreamWriter(fs)

                    For Each r As DataRow In serveOwnerNotMatch
                        If xtraLogField.Length > 0 Then slaveLogFieldVal = DbVarAsString(r.Item(xtraLogField)) Else slaveLogFieldVal = ""
                        w.WriteLine(Now.ToUniversalTime().ToString(format:="yyyy-MM-ddTHH:mm:ssZ") & "," &
                                _dedupeObject & "," &
                                masterId & "," &
                                      masterOwner & "," &
                                r.Item("Id") & "," &
                                r.Item("OwnerId") & "," &
                                StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(r.Item("OwnerId")).IsActive.ToString & "," &
                                      """" & masterLogFieldVal & """" & "," &
                                      """" & slaveLogFieldVal & """")
                    Next r
                    End Using
                    End Using
                Catch fileEx As Exception
                End Try
            End If

            ' Only non-masters whose owner differs from the master's are written to the
            ' owner-change file. Objects without owners all have "", so none match.
            Dim serveOwnerMatch() As DataRow = objFields.Select("Id IN (" & strArray2CSV(slaves, ",", "'", "", "") & ") AND OwnerID <> '" & masterOwner & "'")

            If serveOwnerMatch.Length > 0 Then
                Try
                    If xtraLogField.Length > 0 Then masterLogFieldVal = GetLogField(objFields, masterId, xtraLogField) Else masterLogFieldVal = ""

                    ' The owner-change file name is fixed per day, and its header is added only
                    ' when the file is new.
                    Using fs As New System.IO.FileStream(GetSlaveOwnerChangeFileName(MergeFile:=False), System.IO.FileMode.Append)
                    Using w As New System.IO.StreamWriter(fs)

                    For Each r As DataRow In serveOwnerMatch
                        If xtraLogField.Length > 0 Then slaveLogFieldVal = DbVarAsString(r.Item(xtraLogField)) Else slaveLogFieldVal = ""
                        w.WriteLine(Now.ToUniversalTime().ToString(format:="yyyy-MM-ddTHH:mm:ssZ") & "," &
                                _dedupeObject & "," &
                                masterId & "," &
                                      masterOwner & "," &
                                r.Item("Id") & "," &
                                r.Item("OwnerId") & "," &
                                StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(r.Item("OwnerId")).IsActive.ToString & "," &
                                      """" & masterLogFieldVal & """" & "," &
                                      """" & slaveLogFieldVal & """")
                    Next r
                    End Using
                    End Using
                Catch fileEx As Exception
                End Try
            End If

            ' One global log entry per non-master pairs the master (FromID) with that object
            ' (ToID). The extra field values are blank when none is chosen.
            For Each slave As String In slaves
                If xtraLogField.Length > 0 Then
                    masterLogFieldVal = GetLogField(objFields, masterId, xtraLogField)
                    slaveLogFieldVal = GetLogField(objFields, slave, xtraLogField)
                End If
                timeLogger = New DTGlobals.LogFileEntry
                timeLogger.Action = "Merge to Master"
                timeLogger.DemandToolsComponent = "Single Table Dedupe"
                timeLogger.SalesforceObject = _dedupeObject
                timeLogger.SalesforceOperation = "Merge"
                timeLogger.FromID = masterId
                timeLogger.ToID = slave
                timeLogger.FromCustomField = masterLogFieldVal
                timeLogger.ToCustomField = slaveLogFieldVal
                DTGlobalLogFile.WriteLog(timeLogger)
            Next
        Catch ex As Exception
            ' The message lists every ID in the local slaves array before the entry is written and
            ' flushed.
            Dim errorText As String = "Error merging objects.  This was most likely caused by the Master being deleted prior to the merge request. MasterID: " & masterId & " Non-MasterIDs: "
            For Each slaveId As String In slaves
                errorText = errorText & slaveId & ","
            Next
            errorText = errorText.Trim(","c)
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Merging Group", _dedupeObject, errorText)
            DTGlobalLogFile.IncrementErrorCount()
            DTGlobalLogFile.ForceWriteLog()
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' With MergeFile True, the name comes from GetUniqueFileName for a MergeRecord CSV. With
    ''' False, the name is NonMasterOwnerChange_ plus today's yyyyMMdd stamp, so calls on the same
    ''' day share one file.
    ''' </summary>
    Public Function GetSlaveOwnerChangeFileName(MergeFile As Boolean) As String
        Const tFile As String = "NonMasterOwnerChange_"

        Dim fn As String
        If MergeFile Then
            fn = GetUniqueFileName(StartupGlobals.DTGlobalFiles.baseDirLogFilesFull & "MergeRecord", "csv", "yyyyMMdd")
        Else
            fn = StartupGlobals.DTGlobalFiles.baseDirLogFilesFull & tFile & Now.ToString("yyyyMMdd") & ".csv"
        End If

        'Now write the header if the file is not there
        If Not File.Exists(fn) Then
            Dim fs As New FileStream(fn, FileMode.Create)
            Dim w As New StreamWriter(fs)
            w.WriteLine("DateTime,Object,MasterID,MasterOwnerID,MergedID,MergedOwnerID,isMergedOwnerActive,Master_LoggedField,Merged_LoggedField")
            w.Close()
            fs.Close()
        End If

        Return fn
    End Function

    ''' <summary>
    ''' Returns the named field from the first row whose id matches. DataTable filters ignore case
    ''' in column names, so "id" matches the "Id" column. Returns "error" if no row matches or the
    ''' field is missing.
    ''' </summary>
    Private Shared Function GetLogField(logTab As DataTable, idVal As String, fName As String) As String
        Try
            Return logTab.Select("id = '" & idVal & "'")(0).Item(fName)
        Catch ex As Exception
            Return "error"
        End Try
    End Function

    ''' <summary>
    ''' Maps the reassign radio buttons to an option. When neither the master nor the current user
    ''' button is checked, inactive owners are kept.
    ''' </summary>
    Private Function InactiveException() As STD_InactiveUserOptions
        If UiRadioButtonReassignToMaster.Checked Then
            Return STD_InactiveUserOptions.useMasterOwner
        ElseIf UiRadioButtonReassignToCurrentUser.Checked Then
            Return STD_InactiveUserOptions.useCurrentUser
        Else
            Return STD_InactiveUserOptions.keepInactive
        End If
    End Function

End Class
