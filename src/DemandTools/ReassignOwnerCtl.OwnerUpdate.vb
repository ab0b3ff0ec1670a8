' Assigns new owners to the rows of the primary object table, then writes those owners back to
' Salesforce together with the owners of selected child objects. AddNewOwnerField adds the
' AlvoRix_Use, AlvoRix__NewUser and AlvoRix__MatchStep columns. Their 'No Match' default is the
' marker that FindNewOwners and then ProcessFinalMatch test, so a row keeps the first owner that a
' step gives it. getSubObjects turns the chosen sub-object settings into the shared subQue queue.
' UpdateOwnership saves restore files, batch-updates the primary rows and then each queued child
' table, and can add tasks, a summary event and a summary email.
Imports salesforce.Sforce
Imports ZenneNor
Imports VistaDB
Imports RallaRex
Imports System.Text
Partial Public Class ReassignOwnerCtl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Gives each still-unmatched primary row the owner of the first match step whose conditions it
    ''' meets. Steps run in CurrentScenerio order. Inside a step, conditions sharing an OrGroup are
    ''' ANDed, and each OrGroup is applied as its own Select, so groups act as alternatives.
    ''' Example: A and B in group 1 and C in group 2 give "(A) AND (B) AND AlvoRix__MatchStep = 'No
    ''' Match'", then "(C) AND AlvoRix__MatchStep = 'No Match'".
    ''' </summary>
    Private Sub FindNewOwners()
        If CurrentScenerio.MatchingStepCount > 0 Then
            Dim selString As String
            Dim lastorGroup As Integer
            Dim currentOrGroup As Integer
            Dim matchRow As DataRow
            For Each matchStep As dtDataStore.RO_MatchStore In CurrentScenerio.MatchingSteps
                selString = ""
                lastorGroup = -1
                ' Condition rows with an empty Field are ignored, and the sort on OrGroup keeps
                ' each group contiguous, which the group-change test below relies on.
                For Each mf As DataRow In matchStep.MatchDataSet.Tables(0).Select("Field <> ''", "OrGroup")
                    currentOrGroup = CInt(mf("OrGroup"))
                    ' A change of OrGroup closes the group built so far; on the first row
                    ' selString is still empty, so nothing is applied yet.
                    If currentOrGroup <> lastorGroup Then
                        'We are at a new orgroup so flush the previous or group if it exists
                        'If this is the first pass through then it won't be
                        If selString.Length > 0 Then
                            ' This clause ends the trailing " AND " and limits the update to rows
                            ' that no earlier group or step has claimed.
                            selString &= "AlvoRix__MatchStep = 'No Match'"
                            For Each matchRow In MainDataSet.Tables(RoObject).Select(selString)
                                ' The step name records which step won; later methods test only
                                ' that the owner is not 'No Match'.
                                matchRow("AlvoRix__MatchStep") = matchStep.StepName
                                matchRow("AlvoRix__NewUser") = matchStep.getAssignedOwnerID
                            Next
                        End If
                        'Start the new orgroup
                        selString = "(" & mf("FilterCondition") & ") AND "
                    Else
                        'still within the same orgroup
                        selString &= "(" & mf("FilterCondition") & ") AND "
                    End If
                    lastorGroup = currentOrGroup
                Next
                'If there were any condition at all flush the last or group
                If selString.Length > 0 Then
                    selString &= "AlvoRix__MatchStep = 'No Match'"
                    For Each matchRow In MainDataSet.Tables(RoObject).Select(selString)
                        matchRow("AlvoRix__MatchStep") = matchStep.StepName
                        matchRow("AlvoRix__NewUser") = matchStep.getAssignedOwnerID
                    Next
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Handles rows that no match step claimed, in one of three ways chosen by the final step's
    ''' flags, tested in order. With no flag set, rows stay 'No Match' and are left out of every
    ''' later update.
    ''' </summary>
    Private Sub ProcessFinalMatch()
        ' Both the fixed-owner and the distributed-owner options take the owner from
        ' getAssignedOwnerID, called once per row.
        If CurrentScenerio.FinalStep.UseReassignOwner Or CurrentScenerio.FinalStep.UseDistributedOwners Then
            For Each noMatchRow As DataRow In MainDataSet.Tables(RoObject).Select("AlvoRix__MatchStep = 'No Match'")
                noMatchRow("AlvoRix__MatchStep") = "Final Match"
                noMatchRow("AlvoRix__NewUser") = CurrentScenerio.FinalStep.getAssignedOwnerID
            Next
        ElseIf CurrentScenerio.FinalStep.UseReassignCurrentOwner Then
            ' Keeps the current owner as the new owner only when isOwnerActive accepts it; rows
            ' with an inactive owner stay 'No Match'.
            For Each noMatchRow As DataRow In MainDataSet.Tables(RoObject).Select("AlvoRix__MatchStep = 'No Match'")
                Dim UA As String = util.DbVarAsString(noMatchRow("OwnerId"))
                If ddwUtil.isOwnerActive(UA, False) Then
                    noMatchRow("AlvoRix__MatchStep") = "Final Match"
                    noMatchRow("AlvoRix__NewUser") = util.DbVarAsString(noMatchRow("OwnerId"))
                End If
            Next
        ElseIf CurrentScenerio.FinalStep.UseReassignOwnerGivenKeys Then
            Dim rows() As DataRow
            ' The import table is copied, renamed with the AlvoRix__Import__ prefix and merged in,
            ' so that a relation can join the primary Id column to the file's KeysIDField column.
            Dim ImportDataTable As New DataTable
            ImportDataTable = DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Copy
            ImportDataTable.TableName = "AlvoRix__Import__" & ImportDataTable.TableName
            MainDataSet.Merge(ImportDataTable)
            sfUtility.fixIDsDataSet(MainDataSet, "AlvoRix__Import__" & DataFileLoader20081.DataImportTable, CurrentScenerio.KeysIDField)
            ' The last argument False creates no constraints, so import rows whose key matches no
            ' primary row, or repeats, are accepted.
            MainDataSet.Relations.Add("FindOwnersFromKeys", MainDataSet.Tables(RoObject).Columns("Id"), MainDataSet.Tables(ImportDataTable.TableName).Columns(CurrentScenerio.KeysIDField), False)
            For Each UpdateRow As DataRow In MainDataSet.Tables(RoObject).Select("AlvoRix__MatchStep = 'No Match'")
                rows = UpdateRow.GetChildRows("FindOwnersFromKeys")
                ' When several import rows share a key only the first one is used; rows with no
                ' import row stay 'No Match'.
                If rows.Length > 0 Then
                    UpdateRow("AlvoRix__MatchStep") = "Final Match"
                    Try
                        ' An owner ID shorter than 15 characters makes Substring throw. The row
                        ' then goes back to "No Match" and is skipped by later updates.
                        UpdateRow("AlvoRix__NewUser") = sfUtility.FixID(util.DbVarAsString(rows(0).Item(CurrentScenerio.KeysSetUserIDField)).Substring(0, 15))
                    Catch ex As Exception
                        UpdateRow("AlvoRix__MatchStep") = "No Match"
                        UpdateRow("AlvoRix__NewUser") = "No Match"
                    End Try
                End If
            Next
            ' The relation has to be removed before its child table, and the import table is
            ' dropped so SaveRestoreFile never exports it.
            MainDataSet.Relations.Remove("FindOwnersFromKeys")
            'The following will remove the import table so it doesn't get saved as a restore file
            MainDataSet.Tables.Remove(ImportDataTable.TableName)
            ' AcceptChanges commits every pending change in MainDataSet, including the match
            ' columns set above.
            MainDataSet.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Adds the three working columns to the primary table once; the check on AlvoRix__NewUser
    ''' keeps a second call from adding duplicates. Because each column has a default value, ADO.NET
    ''' fills it into rows already in the table, so every row starts unselected and 'No Match'.
    ''' </summary>
    Private Sub AddNewOwnerField()
        If Not sfUtility.colExists(MainDataSet.Tables(RoObject), "AlvoRix__NewUser") Then
            Dim useColumn As New DataColumn("AlvoRix_Use", GetType(Boolean))

            useColumn.DefaultValue = False
            MainDataSet.Tables(RoObject).Columns.Add(useColumn)
            Dim newID As New DataColumn("AlvoRix__NewUser", GetType(String))

            ' 'No Match' is the sentinel every filter in this class compares against, so a row
            ' reads as unassigned until a step writes an owner ID.
            newID.DefaultValue = "No Match"
            MainDataSet.Tables(RoObject).Columns.Add(newID)
            newID = New DataColumn("AlvoRix__MatchStep", GetType(String))
            newID.DefaultValue = "No Match"
            MainDataSet.Tables(RoObject).Columns.Add(newID)
        End If
    End Sub

    ''' <summary>
    ''' Sends one plain-text message holding getReportText to the current user's address; sendEmail
    ''' and toAddresses take arrays, hence the one-element message and address arrays.
    ''' </summary>
    Private Sub MakeSummaryEmail()
        Dim emailMsg(0) As SingleEmailMessage
        Dim addresses(0) As String
        addresses(0) = DTGlobalUserVars.CurrentUserEmail
        emailMsg(0) = New SingleEmailMessage
        emailMsg(0).plainTextBody = getReportText()
        emailMsg(0).subject = "Salesforce ownership reassignment complete"
        emailMsg(0).toAddresses = addresses
        globalSforce.sendEmail(emailMsg)
    End Sub

    Private Sub MakeSummaryEvent()
        ' Field names and values are paired by position, so both arrays must keep the same order.
        Dim TFieldList() As String = {"Subject", "IsReminderSet", "ActivityDateTime", "Description", "ActivityDate", "DurationInMinutes"}
        Dim TFieldValues(6) As String
        TFieldValues(0) = "Owner Reassignment Completed"
        TFieldValues(1) = "False"
        ' ActivityDateTime gets the current time in UTC in SOQL datetime form with a literal Z;
        ' ActivityDate below gets the local date only.
        TFieldValues(2) = Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
        TFieldValues(3) = getReportText()
        TFieldValues(4) = Now.ToString("yyyy-MM-dd")
        TFieldValues(5) = "10"
        ' When the Event metadata lacks IsReminderSet, index 1 is removed from both arrays
        ' together so names and values stay aligned.
        If Not sfUtility.fieldExists(DTGlobalMetaData.MetaDataTable("Event"), "field", "IsReminderSet") Then
            TFieldList = util.RemoveStringArrayItem(TFieldList, 1)
            TFieldValues = util.RemoveStringArrayItem(TFieldValues, 1)
        End If
        Dim sF As New sForceDT
        sF.InsertObject("Event", TFieldList, TFieldValues, Nothing)
    End Sub

    ''' <summary>
    ''' Creates one completed Task per reassigned primary row, owned by the current user and linked
    ''' to that row. The link field is the first createable Task child relationship in
    ''' ChildObjectDataTable; with none, no task is made.
    ''' </summary>
    Private Sub BuildTasks()
        Dim ChildParentField As String = ""
        Dim baseFields() As String = {"OwnerId", "Subject", "IsReminderSet", "Status", "Description", "ActivityDate"}
        Dim baseFieldValues(6) As String
        Dim BatchInserter As New sForceDT.BatchInsertObjects
        Dim derivedFields() As String
        Dim derivedFieldValues() As String
        Dim description As String = ""
        Dim subDescription As String = ""
        If ChildObjectDataTable.Select("childSObject = 'Task' AND Createable").Length > 0 Then
            ChildParentField = CStr(ChildObjectDataTable.Select("childSObject = 'Task' AND Createable")(0).Item("Field"))
            ' The link field is appended as the seventh name, so index 6 of baseFieldValues, sized
            ' for seven slots, carries the row Id.
            ReDim Preserve baseFields(UBound(baseFields) + 1)
            baseFields(UBound(baseFields)) = ChildParentField
            subDescription = BuildSubObjectDescription()
            BatchInserter.tableName = "Task"
            baseFieldValues(0) = DTGlobalUserVars.CurrentUserID
            baseFieldValues(1) = CurrentScenerio.TaskSubject
            baseFieldValues(2) = "0"

            baseFieldValues(3) = "Completed"
            ' Only rows the user selected that also have an owner get a task; rows whose owner did
            ' not actually change still qualify here.
            For Each matchStep As DataRow In MainDataSet.Tables(RoObject).Select("AlvoRix_Use AND (AlvoRix__NewUser <> 'No Match')")
                ' The description combines the scenario comments, the old and new owner names, the
                ' sub-object settings text and the per-table counts from buildSubObjectCounts.
                description = CurrentScenerio.TaskComments & vbCrLf & vbCrLf _
                    & RoObject & " ownership was moved from " & ROuserInformation.GetFullNameActive(CStr(matchStep("OwnerId"))) & " to " & _
                    ROuserInformation.GetFullNameActive(CStr(matchStep("AlvoRix__NewUser"))) & vbCrLf & vbCrLf & "Ownership change for SubObjects:" & vbCrLf & subDescription _
                    & vbCrLf & vbCrLf & buildSubObjectCounts(CStr(matchStep("Id")), CStr(matchStep("AlvoRix__NewUser")))
                baseFieldValues(4) = description
                baseFieldValues(5) = Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                baseFieldValues(6) = CStr(matchStep("Id"))
                ' Without IsReminderSet in Task metadata, index 2 is removed from both arrays so
                ' the remaining names and values still pair up.
                If Not sfUtility.fieldExists(DTGlobalMetaData.MetaDataTable("Task"), "field", "IsReminderSet") Then
                    derivedFields = util.RemoveStringArrayItem(baseFields, 2)
                    derivedFieldValues = util.RemoveStringArrayItem(baseFieldValues, 2)
                Else
                    derivedFields = baseFields
                    derivedFieldValues = baseFieldValues
                End If
                BatchInserter.addInsertObject(derivedFields, derivedFieldValues, Nothing, "")
            Next
            ' forceInsert sends whatever the batch inserter still holds after the loop.
            BatchInserter.forceInsert()
        End If
    End Sub

    ''' <summary>
    ''' Counts, for one parent record, the child rows per queued table that point at it and are not
    ''' already owned by NewOwner. subQue is built sorted by Object, so entries for one table sit
    ''' together, and lastTable, seeded with "ZZZ", counts each table once. Example: a queue of
    ''' Contact, Contact, Task gives two lines, "Contact's: n" and "Task's: m". The result is an
    ''' empty string when subQue is Nothing.
    ''' </summary>
    Private Function buildSubObjectCounts(ByVal objectID As String, ByVal NewOwner As String) As String
        Dim SB As New StringBuilder
        Dim lastTable As String = "ZZZ"
        If Not IsNothing(subQue) Then
            SB.Append("SubObject ownership reassignment" & vbCrLf)
            For Each RQ As RoQueue In subQue
                If Not RQ.tableName.Equals(lastTable) Then
                    SB.Append(RQ.tableName & "'s: ")
                    SB.Append(MainDataSet.Tables("Sub__" & RQ.tableName).Select(RQ.inField & " = '" & objectID & "' AND OwnerID <> '" & NewOwner & "'").Length)
                    SB.Append(vbCrLf)
                End If
                lastTable = RQ.tableName
            Next
        End If
        Return SB.ToString
    End Function

    Private Function BuildSubObjectDescription() As String
        Dim SB As New StringBuilder
        For Each itm As DataRow In ReassignOwnerDataSet.Tables(RoObject).Select("Use")
            SB.Append(itm.Item("Label"))
            SB.Append(": ")
            ' A ParentOwner of 0 means only children owned by the parent's owner move;
            ' getSubObjects keeps the same meaning by setting MatchOwnerShip to Not ParentOwner.
            If itm.Item("ParentOwner") = 0 Then
                SB.Append("Match Parent Owner")
            Else
                SB.Append("All Owners")
            End If
            SB.Append(vbCrLf)
        Next
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Builds subQue, the list of child-object queries, and starts running it.
    ''' </summary>
    Private Sub getSubObjects()


        Dim objectCount As Integer = 0
        Dim objectIDs As DataRow()
        Dim newRQtable As RoQueue

        BuildSubStorageTables()
        '***************subObject Reassignment querying start
        subQue = Nothing
        subQueIDX = 0
        objectIDs = MainDataSet.Tables(RoObject).Select("AlvoRix_Use and AlvoRix__NewUser <> 'No Match'")
        ' masterObjectIDs gets the Id of every selected, matched primary row; ReDim with Length -
        ' 1 gives an empty array when there are none, and then no queue entries are made.
        ReDim masterObjectIDs(objectIDs.Length - 1)
        For Each masterObject As DataRow In objectIDs
            masterObjectIDs(objectCount) = CStr(masterObject.Item("Id"))
            objectCount += 1
        Next
        If masterObjectIDs.Length > 0 Then
            ' Each used sub-object setting, sorted by Object, becomes one RoQueue entry;
            ' buildSubObjectCounts relies on that order.
            For Each subRecord As DataRow In CurrentScenerio.ReassignObjDataSet.Tables(RoObject).Select("Use", "Object")
                ReDim Preserve subQue(subQueIDX)
                newRQtable = New RoQueue
                newRQtable.tableName = CStr(subRecord.Item("Object"))
                newRQtable.inField = CStr(subRecord.Item("ReferenceField"))
                newRQtable.Description = CStr(subRecord.Item("Display"))
                ' Example: Object Contact with ReferenceField AccountId gives "SELECT
                ' Id,OwnerId,AccountId FROM Contact". The reference field is fetched so child rows
                ' can be related to their parent.
                newRQtable.CSVFields = "Id,OwnerId," & subRecord.Item("ReferenceField")
                newRQtable.baseSOQL = "SELECT " & newRQtable.CSVFields & " FROM " & subRecord.Item("Object")
                newRQtable.MatchOwnerShip = Not CBool(subRecord.Item("ParentOwner"))
                If util.DbVarAsString(subRecord.Item("SOQL")).Length > 0 Then
                    ' A saved filter is appended as a WHERE clause, with each Now() replaced by
                    ' the current UTC time in SOQL datetime form.
                    newRQtable.baseSOQL &= " WHERE " & util.DbVarAsString(subRecord.Item("SOQL")).Replace("Now()", Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ"))
                End If
                ReDim Preserve subQue(subQueIDX)
                subQue(subQueIDX) = newRQtable
                subQueIDX += 1
            Next
        End If
        ' Processing starts at the head of the queue; when subQue is Nothing the call still runs
        ' with index 0.
        currentQueIDX = 0
        ProcessTopSubObjectInQueue()
    End Sub

    ''' <summary>
    ''' Writes the computed owners back in a fixed order: assignment-rule check, restore files,
    ''' primary records, child records, then optional tasks, event and email. Restore files are
    ''' saved before any update, so they hold the owners from before the change.
    ''' </summary>
    Private Sub UpdateOwnership()
        Dim Restorefiles() As String
        '-------------------------------------------------------------------------
        'Log the process beginning
        Dim logEntry As New DTGlobals.LogFileEntry
        logEntry.Action = "Reassign Ownership"
        logEntry.DemandToolsComponent = "Reassign Ownership"
        logEntry.ErrorMessage = "Reassign Ownership Started"
        DTGlobalLogFile.WriteLog(logEntry)
        ' objList holds the primary object at index 0 and each queued child table after it, so the
        ' assignment-rule warning covers every object about to change.
        Dim objList(0) As String
        objList(0) = m_RoObject
        If Not IsNothing(subQue) Then
            ReDim Preserve objList(subQue.Length)
            For qr As Integer = 1 To subQue.Length
                objList(qr) = subQue(qr - 1).tableName
            Next
        End If
        ' If the user stops at the warning, the wizard goes back one page with both buttons shown
        ' and nothing is written.
        If util.AssignmentRuleWarningStop("Reassign Ownership", objList, BatchMode) Then
            UiButtonPrev.Visible = True
            UiButtonNext.Visible = True
            CurrentPage -= 1
            Exit Sub
        End If
        '-----------------------------------------------------------------------------------------
        'Restore File
        StatusCtl.Stat_Status = "Saving Retsore Files"
        StatusCtl.Stat_StatusTextOnly()
        StatusCtl.Stat_ShowStatus()
        Restorefiles = SaveRestoreFile()
        '-----------------------------------------------------------------------------------------
        'Update Owners
        Dim OwnerSetter As New sForceDT.BatchUpdateObjects
        Dim CopyMode As Boolean
        OwnerSetter.tableName = RoObject
        OwnerSetter.batchSize = DTGlobalPrims.MassEffectBatchSize
        ' Only rows that are selected, matched and whose owner actually differs are sent, so
        ' unchanged owners cost no update.
        Dim objects() As DataRow = MainDataSet.Tables(RoObject).Select("AlvoRix_Use AND (AlvoRix__NewUser <> 'No Match') AND (OwnerId <> AlvoRix__NewUser)")
        Dim SetFields() As String = {"OwnerID"}
        Dim setFieldValues(0) As String
        Dim stat As Integer = 0
        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_Status = "Updating Ownership on " & RoObject & " Records"
        StatusCtl.Stat_currentValue = 0
        StatusCtl.Stat_min = 0
        StatusCtl.Stat_max = objects.Length
        For Each emObject As DataRow In objects
            setFieldValues(0) = CStr(emObject("AlvoRix__NewUser"))
            OwnerSetter.addUpdateObject(CStr(emObject("Id")), SetFields, setFieldValues, Nothing, "")
            StatusCtl.Stat_currentValue = stat
            ' The UI is pumped at stat 0 and at every multiple of the batch size; with a size of
            ' 200 that is at rows 0, 200 and 400.
            If Math.IEEERemainder(stat, DTGlobalPrims.MassEffectBatchSize) = 0 Then
                Application.DoEvents()
            End If
            stat += 1
        Next
        ' forceUpdate flushes the last partial batch, and the error count checked next is read
        ' after it.
        OwnerSetter.forceUpdate()
        Dim NewOwners As DataRow
        ' Any logged error ends a batch run here. Interactively, the user must answer Yes to go
        ' on; No or Cancel returns to page 1 without touching child records, tasks or summaries.
        If DTGlobalLogFile.ErrorCount > 0 Then
            If BatchMode Then
                DTGlobalLogFile.QuickWriteLogEntry("Reassign Ownership", "Reassign", m_RoObject, "Error setting ownership on primary object.  Operation cancelled")
                RaiseEvent BatchReassignDone()
                Exit Sub
            Else
                If Not IsNothing(subQue) Then
                    If MsgBox(CStr(DTGlobalLogFile.ErrorCount) & " error's occurred setting ownership on the primary object.  Continue with sub object reassignment?", vbYesNoCancel) <> vbYes Then
                        DTGlobalLogFile.QuickWriteLogEntry("Reassign Ownership", "Reassign", m_RoObject, "Error setting ownership on primary object.  Operation cancelled by user")
                        StatusCtl.Stat_ResetStatus()
                        StatusCtl.Stat_HideStatus()
                        CurrentPage = 1
                        nextPrevAsync(0)
                        Exit Sub
                    End If
                Else
                    If MsgBox(CStr(DTGlobalLogFile.ErrorCount) & " error's occurred setting ownership on the primary object.  Continue with task and summary event creation?", vbYesNoCancel) <> vbYes Then
                        StatusCtl.Stat_ResetStatus()
                        StatusCtl.Stat_HideStatus()
                        CurrentPage = 1
                        nextPrevAsync(0)
                        Exit Sub
                    End If
                End If
            End If
        End If
        '-----------------------------------------------------------------------------------------
        'Update SubObjects
        If Not IsNothing(subQue) Then
            For Each RQT As RoQueue In subQue
                OwnerSetter = New sForceDT.BatchUpdateObjects
                OwnerSetter.tableName = RQT.tableName
                OwnerSetter.batchSize = DTGlobalPrims.MassEffectBatchSize
                ' Every child row with an Id is a candidate, and its parent primary row decides
                ' the new owner.
                objects = MainDataSet.Tables("Sub__" & RQT.tableName).Select("Id <> ''")
                stat = 0
                StatusCtl.Stat_ResetStatus()
                StatusCtl.Stat_Status = "Updating Ownership on " & RQT.tableName & " Records"
                StatusCtl.Stat_currentValue = 0
                StatusCtl.Stat_min = 0
                StatusCtl.Stat_max = objects.Length
                For Each emObject As DataRow In objects
                    ' Rows with no parent in the relation are skipped; a row is updated only when
                    ' the parent is selected and its new owner differs from the row's current
                    ' owner.
                    NewOwners = emObject.GetParentRow("Rel__Sub__" & RQT.tableName & "__" & RQT.inField)
                    If Not IsNothing(NewOwners) Then
                        setFieldValues(0) = CStr(NewOwners.Item("AlvoRix__NewUser"))
                        CopyMode = CBool(NewOwners.Item("AlvoRix_Use"))
                        If setFieldValues(0) <> emObject.Item("OwnerId") And CopyMode Then
                            OwnerSetter.addUpdateObject(CStr(emObject.Item("Id")), SetFields, setFieldValues, Nothing, "")
                        End If
                    End If
                    StatusCtl.Stat_currentValue = stat
                    If Math.IEEERemainder(stat, DTGlobalPrims.MassEffectBatchSize) = 0 Then
                        Application.DoEvents()
                    End If
                    stat += 1
                Next
                OwnerSetter.forceUpdate()
            Next
        End If
        '------------------------------------------------------------------------------------------
        'Add tasks
        If CurrentScenerio.CreateTasksForEachChange Then
            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_Status = "Adding tasks"
            Application.DoEvents()
            BuildTasks()
        End If
        '-------------------------------------------------------------------------------------------
        'Make summary event
        If CurrentScenerio.OptionsCreateSummeryEvent Then
            MakeSummaryEvent()
        End If
        '--------------------------------------------------------------------------------------------
        'Make summary email
        If CurrentScenerio.OptionsSendSummerEmail Then
            MakeSummaryEmail()
        End If
        '---------------------------------------------------------------------------------------------
        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_HideStatus()
        ' The message lists the log file and each restore file as file links with spaces turned
        ' into ~; a Nothing from SaveRestoreFile means no table qualified for export.
        Dim ResultMessage As String = "Reassign Ownership is complete and there were " & CStr(DTGlobalLogFile.ErrorCount) & " errors." & vbCrLf & vbCrLf _
            & "Results have been logged in the file:  file://" & DTGlobalLogFile.LogFileName.Replace(" ", "~") & vbCrLf & vbCrLf _
            & "Restore files have been saved as:" & vbCrLf & vbCrLf
        If Not IsNothing(Restorefiles) Then
            For Each fileName As String In Restorefiles
                ResultMessage &= "File://" & fileName.Replace(" ", "~") & vbCrLf & vbCrLf
            Next
        Else
            ResultMessage &= "No restore files as no data was changed" & vbCrLf & vbCrLf
        End If
        DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Reassign Owners", "Reassign Owners Completed", RoObject, "", "", "", "", "", ""))
        DTGlobalLogFile.QuickWriteLogEntry("Reassign Owners", ResultMessage, RoObject, "")
        DTGlobalLogFile.ForceWriteLog()
        util.dtBatchMsgBox(ShowPrompts, ResultMessage, "Reassign Ownership", "", RoObject, "", False)
        If DTGlobalPrims.CreateBatchTasks And BatchMode Then
            util.MakeTask("Reassign Ownership Batch Results", ResultMessage & "Scenario:" & batchScenarioName, 1)
        End If
        ' Interactive and batch runs both return the wizard to page 1; batch callers are then told
        ' through BatchReassignDone.
        CurrentPage = 1
        nextPrevAsync(0)
        If BatchMode Then

            RaiseEvent BatchReassignDone()
        End If
    End Sub

    ''' <summary>
    ''' For sub-objects set to match the parent's owner, removes child rows whose OwnerId differs
    ''' from their parent's OwnerId. Deleting inside the loop works because Select returns a fixed
    ''' array, and AcceptChanges then drops the deleted rows for good.
    ''' </summary>
    Private Sub CleanSubTables()
        Dim subTable As DataTable
        If Not IsNothing(subQue) Then
            For Each rqObject As RoQueue In subQue
                If rqObject.MatchOwnerShip Then
                    subTable = MainDataSet.Tables("Sub__" & rqObject.tableName)

                    For Each testRow As DataRow In subTable.Select("id <> ''")
                        Try
                            ' A child with no parent row makes GetParentRow return Nothing and the
                            ' Item access throw; the empty Catch keeps such rows.
                            If testRow.GetParentRow("Rel__Sub__" & rqObject.tableName & "__" & rqObject.inField).Item("OwnerId") <> testRow.Item("OwnerId") Then
                                testRow.Delete()
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    subTable.AcceptChanges()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Exports the id and OwnerId of each affected table to a restore file and returns the paths,
    ''' or Nothing when no table qualifies. The primary table qualifies when a selected row's new
    ''' owner differs from its OwnerId; a child table qualifies when a selected row differs from its
    ''' parent's new owner.
    ''' </summary>
    Private Function SaveRestoreFile() As String()

        Dim rFields() As String = {"id", "OwnerId"}
        Dim ExportFilename As String
        Dim ExportFiles() As String = Nothing
        Dim fidx As Integer = 0
        Dim exportcount As Integer
        Dim extension As String
        If Not IsNothing(subQue) Then
            For Each RQT As RoQueue In subQue
                ' Child rows must carry their Use flag before the export filter below reads
                ' AlvoRix_Use.
                SetSubUseFlag(RQT.tableName, RQT.inField)
            Next
        End If
        ExportFilename = getRestoreFileName()
        For Each ExportTable As DataTable In MainDataSet.Tables
            If ExportTable.Rows.Count > 0 Then
                If ExportTable.TableName.ToLower.Equals(RoObject.ToLower) Then
                    exportcount = ExportTable.Select("AlvoRix_Use AND (AlvoRix__NewUser <> OwnerID)").Length
                Else
                    Try
                        ' The parent. form in a DataTable expression needs exactly one parent
                        ' relation; if the expression cannot be evaluated, the table is exported
                        ' anyway.
                        exportcount = ExportTable.Select("AlvoRix_Use AND (parent.AlvoRix__NewUser <> OwnerID)").Length
                    Catch ex As Exception
                        'If we get here then there is no parent data in the restore file so make sure we always write this table.
                        exportcount = 1
                    End Try

                End If

                If exportcount > 0 Then
                    ' The exporter receives the whole table with "NOT AlvoRix_Use" as its delete
                    ' filter, and only the id and OwnerId columns are shown.
                    Dim restorer As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False) With {.dataTable = ExportTable, .DeleteFilterString = "NOT AlvoRix_Use"}
                    restorer.ProcessDeleteFilterString()
                    restorer.ShowFields = rFields
                    ' More than 64000 rows switches an xls setting to csv; the test counts all
                    ' rows, not only selected ones.
                    If ExportTable.Rows.Count > 64000 And DTGlobalPrims.RestoreFileExtension.ToLower.Equals("xls") Then
                        extension = "csv"
                    Else
                        extension = DTGlobalPrims.RestoreFileExtension
                    End If
                    ' Example: a base name "R_" with table Sub__Contact and extension csv gives
                    ' "R_Sub__Contact.csv".
                    restorer.FileName = ExportFilename & ExportTable.TableName & "." & extension
                    restorer.saveData()
                    ' The array grows by one per written file, so it stays Nothing when none are
                    ' written.
                    ReDim Preserve ExportFiles(fidx)
                    ExportFiles(fidx) = ExportFilename & ExportTable.TableName & "." & extension
                    fidx += 1
                End If
            End If
        Next
        Return ExportFiles
    End Function


    ''' <summary>
    ''' Marks as used every child row, in the named relation, of each selected and matched primary
    ''' row. Flags are only set, never cleared, so repeated calls leave earlier marks in place.
    ''' </summary>
    Private Sub SetSubUseFlag(ByVal tableName As String, ByVal refField As String)
        Dim parents() As DataRow
        For Each parentRow As DataRow In MainDataSet.Tables(RoObject).Select("AlvoRix_Use AND (AlvoRix__NewUser <> 'No Match')")
            parents = parentRow.GetChildRows("Rel__Sub__" & tableName & "__" & refField)
            For Each parent As DataRow In parents
                parent("AlvoRix_Use") = True
            Next
        Next
    End Sub


End Class
