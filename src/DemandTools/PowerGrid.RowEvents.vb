' Adds the grid's right-click row commands, run on the rows selected in the Janus GridEX grid, and
' applies them either locally or through Salesforce API calls. The click handler reads the menu
' item's text, shows any dialog and confirmation needed, and hands off to one worker routine per
' command. Local commands change flag columns in the grid's DataSet while grid events are
' suspended. Remote commands share one pattern: reset the log error count, show and advance the
' pgStatus bar, queue work in batches, flush the remainder, then report the logged error count in
' a message box.
Imports salesforce.Sforce

Imports Janus.Windows.GridEX

Imports RallaRex

Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

#Region "row event and related code"
    ''' <summary>
    ''' Branches on the lowercased caption of the clicked MenuItem, so each Case string must match
    ''' the menu caption apart from letter case. Operations that write to the server first show a
    ''' dialog; they act only when its OK or "use" flag is set and the user then answers Yes to the
    ''' confirmation.
    ''' </summary>
    Protected Sub RowEvents_rowEvents_click(ByVal sender As Object, ByVal e As System.EventArgs)

        '******************************************************************************
        'change record status
        '******************************************************************************
        Dim selectedMenu As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
        Dim campID As String = ""
        Dim campStatus As String = ""
        Dim campName As String = ""
        Dim fini As MsgBoxResult
        Dim opportunityName As String = ""
        Dim sendEmail As Boolean
        Dim createOpportunity As Boolean
        Dim doNotCreateOpportunity As Boolean
        Dim ownerID As String = ""
        Dim leadStatus As String = ""
        Dim useLeadOwner As Boolean
        Dim p As System.Drawing.Point

        ' Stops a removal that would empty the view, which happens when every row in the grid
        ' table is selected. Other commands may still act on all rows.
        If Me.pGrid.SelectedItems.Count = Me.GRIDdataSet.Tables(m_Object).Rows.Count Then
            If selectedMenu.Text.ToLower.Equals("remove from view set") Then
                MsgBox("You can not remove all rows from the view set")
                Exit Sub
            End If
        End If

        ' Selection-set captions are built at run time from the configured set names, lowercased
        ' to match the lowercased caption. For example, a set named "Hot" is matched by the
        ' caption "Add to Hot".
        Select Case selectedMenu.Text.ToLower
            Case "remove from view set"
                RowEvents_RemoveRows()
            Case "mark for deletion"
                RowEvents_MarkSelectedRowsForDeletion()
            Case "unmark for deletion"
                RowEvents_UnMarkSelectedRowsForDeletion()
            Case "add to " & StartupGlobals.DTGlobalPrims.SelectionSetName1.ToLower
                RowEvents_AddToSelectionSet(1)
            Case "add to " & StartupGlobals.DTGlobalPrims.SelectionSetName2.ToLower
                RowEvents_AddToSelectionSet(2)
            Case "add to " & StartupGlobals.DTGlobalPrims.SelectionSetName3.ToLower
                RowEvents_AddToSelectionSet(3)
            Case "add to " & StartupGlobals.DTGlobalPrims.SelectionSetName4.ToLower
                RowEvents_AddToSelectionSet(4)
            Case "add to " & StartupGlobals.DTGlobalPrims.SelectionSetName5.ToLower
                RowEvents_AddToSelectionSet(5)
            Case "clear from selection set"
                ' A set number of -1 clears the selection-set column instead of assigning a set.
                RowEvents_AddToSelectionSet(-1)
            Case "show record in salesforce"
                ' Only the first selected row is opened, even when more rows are selected.
                util.ShowSalesforceData(CStr(pGrid.SelectedItems(0).GetRow.DataRow("Id")), False)
            Case "add to campaign"
                Dim selectCampaignForm As New SelectCampaignForm
                util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, selectCampaignForm, selectCampaignForm.officeFormAdornerDT)
                selectCampaignForm.FillControl()
                selectCampaignForm.ShowDialog()
                If selectCampaignForm.OK_clicked Then
                    campID = selectCampaignForm.CampaignID
                    campStatus = selectCampaignForm.CampaignStatus
                    campName = selectCampaignForm.CampaignName

                    ' The product of the two lengths is zero when either value is empty. For
                    ' example, an ID of length 18 with an empty status gives 18 * 0 = 0, which
                    ' rejects the choice.
                    If campID.Length * campStatus.Length = 0 Then
                        MsgBox("Invalid Campaign or Status")
                        Exit Sub
                    End If
                    fini = MsgBox("You are about to IMMEDIATELY add " & pGrid.SelectedItems.Count & " " & m_Object _
                        & " objects to the campaign: " & campName & ".  Continue?", MsgBoxStyle.YesNoCancel, "Add to campaign")
                    If fini = MsgBoxResult.Yes Then
                        RowEvents_AddToCampaign(campID, campStatus, campName)
                    End If
                End If
            Case "convert leads"
                Dim cLeadForm As New LeadConvertInfo
                util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, cLeadForm, cLeadForm.officeFormAdornerDT)
                cLeadForm.StartupControl()
                cLeadForm.ShowDialog()
                If cLeadForm.ConvertOK Then
                    sendEmail = cLeadForm.SendEmailNotification
                    useLeadOwner = cLeadForm.UseLeadOwner
                    ' An empty owner ID means no owner is set on each LeadConvert (see the length
                    ' check in RowEvents_ConvertLeads), so each lead keeps its own owner.
                    If useLeadOwner Then
                        ownerID = ""
                    Else
                        ownerID = cLeadForm.SelectedOwner
                    End If
                    leadStatus = cLeadForm.ConvertedLeadStatus
                    createOpportunity = cLeadForm.CreateOpportunity
                    If createOpportunity Then
                        doNotCreateOpportunity = False
                        ' An empty opportunity name leaves opportunityName unset on the
                        ' LeadConvert, because RowEvents_ConvertLeads assigns it only when the
                        ' string is non-empty.
                        If cLeadForm.UseCompanyNameForOpportunity Then
                            opportunityName = ""
                        Else
                            opportunityName = cLeadForm.OpportunityName
                        End If
                    Else
                        doNotCreateOpportunity = True
                        opportunityName = ""
                    End If
                    fini = MsgBox("You are about to IMMEDIATELY convert " & pGrid.SelectedItems.Count & " " & m_Object _
                                & " objects." & vbCrLf & vbCrLf _
                                & "No restore files are created for converting, therefore conversions cannot be automatically undone.  Proceed with Convert Selected Leads?" _
                                , MsgBoxStyle.YesNoCancel, "Convert leads")
                    If fini = MsgBoxResult.Yes Then
                        ' ContactID and AccountID are passed as Nothing so that conversion does
                        ' not target existing records.
                        RowEvents_ConvertLeads(leadStatus, doNotCreateOpportunity, opportunityName, ownerID, sendEmail, _
                                               cLeadForm.CreateTask, cLeadForm.TaskSubject, cLeadForm.TaskDescription, Nothing, Nothing)
                    End If
                End If

            Case "assign to different account"
                ' The dialog is placed at the mouse position, so the selection picker opens where
                ' the menu was clicked.
                p = New Point(0, 0)
                Dim SelectAccount1 As New SelectAccount
                util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, SelectAccount1, SelectAccount1.officeFormAdornerDT)

                p = Cursor.Position
                SelectAccount1.NewLocation = p
                SelectAccount1.ShowDialog(pGrid)

                If SelectAccount1.UseAccountSelected Then
                    fini = MsgBox("You are about to IMMEDIATELY move " & pGrid.SelectedItems.Count & " Contacts to a new account.  Continue?" _
                        , MsgBoxStyle.YesNoCancel, "Move " & pGrid.SelectedItems.Count & " Contacts")
                    If fini = MsgBoxResult.Yes Then
                        RowEvents_MoveToNewAccount(SelectAccount1.AccountID)
                    End If
                End If

            Case "convert to existing contact/account"
                Dim cac As New ConvertAndCheck
                util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, cac, cac.officeFormAdornerDT)
                ' Each field is copied only if the column exists in the current grid table,
                ' because the grid may hold a subset of fields. Only the first selected row is
                ' used.
                If sfUtility.colExists(GRIDdataSet.Tables(m_Object), "Email") Then
                    cac.Email = util.DbVarAsString(pGrid.SelectedItems(0).GetRow.DataRow("Email"))
                End If
                If sfUtility.colExists(GRIDdataSet.Tables(m_Object), "FirstName") Then
                    cac.FirstName = util.DbVarAsString(pGrid.SelectedItems(0).GetRow.DataRow("FirstName"))
                End If
                If sfUtility.colExists(GRIDdataSet.Tables(m_Object), "LastName") Then
                    cac.LastName = util.DbVarAsString(pGrid.SelectedItems(0).GetRow.DataRow("LastName"))
                End If
                If sfUtility.colExists(GRIDdataSet.Tables(m_Object), "Company") Then
                    cac.AccountName = util.DbVarAsString(pGrid.SelectedItems(0).GetRow.DataRow("Company"))
                End If

                p = New Point(0, 0)

                p = Cursor.Position
                cac.NewLocation = p
                cac.ShowDialog(pGrid)
                If cac.UseContactSelected Then
                    fini = MsgBox("You are about to IMMEDIATELY convert the currently selected Lead to the Record: " & cac.MatchedName & "." & vbCrLf & vbCrLf & _
                    "No restore files are created for converting, therefore conversions cannot be automatically undone.  Proceed with Convert Selected Lead?" _
                    , MsgBoxStyle.YesNoCancel, "Convert lead")
                    If fini = MsgBoxResult.Yes Then
                        ' Converting into an existing contact and account always suppresses
                        ' opportunity creation, owner change, notification email and task
                        ' creation. It passes the matched ContactID and AccountID so the lead
                        ' merges into them.
                        RowEvents_ConvertLeads(cac.LeadStatus, True, "", "", False, _
                                           False, "", "", cac.ContactID, cac.AccountID)
                    End If
                End If

            Case "update rows"
                ' AssignmentRuleWarningStop returning True cancels the post, so rows are sent only
                ' when no stop is signalled.
                If Not util.AssignmentRuleWarningStop("PowerGrid", m_Object, False) Then
                    PostData_PostData(True, False)
                End If
        End Select
        ' Runs after every branch, including cancelled dialogs and unmatched captions, so the
        ' status display always reflects the current grid.
        UpdateStatusDisplay()
    End Sub
    Private Sub RowEvents_MarkSelectedRowsForDeletion()
        ' Events stay suspended while the flag cells are written, and ForceGridUpdate runs before
        ' they resume. Each row is wrapped in BeginEdit/EndEdit so the grid commits the cell value
        ' to its bound DataRow.
        SuspendGridEvents()
        For Each f As GridEXSelectedItem In pGrid.SelectedItems()

            With f
                .GetRow.BeginEdit()
                .GetRow.Cells("AlvoRix__MarkForDeletion").Value = True
                .GetRow.EndEdit()
            End With

        Next
        ForceGridUpdate(pGrid)
        ResumeGridEvents()
        pGrid.Refresh()
    End Sub
    Private Sub RowEvents_UnMarkSelectedRowsForDeletion()
        ' Mirrors RowEvents_MarkSelectedRowsForDeletion, writing False to the same flag column.
        SuspendGridEvents()
        For Each f As GridEXSelectedItem In pGrid.SelectedItems()

            With f
                .GetRow.BeginEdit()
                .GetRow.Cells("AlvoRix__MarkForDeletion").Value = False
                .GetRow.EndEdit()
            End With

        Next
        ForceGridUpdate(pGrid)
        ResumeGridEvents()
        pGrid.Refresh()
    End Sub
    Private Sub RowEvents_AddToSelectionSet(ByVal setNumber As Integer)

        SuspendGridEvents()
        For Each f As GridEXSelectedItem In pGrid.SelectedItems()

            ' Writes go straight to the bound DataRow rather than through grid cells, so no
            ' per-row edit session is opened.
            f.GetRow.DataRow("AlvoRix__SelectionSet") = setNumber

        Next
        ForceGridUpdate(pGrid)
        ' Called after the direct DataRow writes and before grid events resume, on the same grid
        ' table.
        ResetChangedRowsRepair(GRIDdataSet.Tables(m_Object))
        ResumeGridEvents()
        pGrid.Refresh()
    End Sub
    ''' <summary>
    ''' Backs up the current AccountID of each selected contact to a restore file, queues batched
    ''' updates that set AccountID, then reloads those records and merges the fresh values into the
    ''' grid. The selected IDs are captured into an array first, because later steps refer to them
    ''' after the selection may change.
    ''' </summary>
    Private Sub RowEvents_MoveToNewAccount(ByVal accountId As String)
        'move contact rows to new account
        Dim selectedContactIds(pGrid.SelectedItems.Count - 1) As String
        Dim cx As Integer
        For cx = 0 To pGrid.SelectedItems.Count - 1
            selectedContactIds(cx) = CStr(pGrid.SelectedItems(cx).GetRow.DataRow("Id"))
        Next
        ' The progress maximum is the number of selected rows, and the loop below adds one per
        ' queued contact.
        pgStatus.Stat_ResetStatus()
        pgStatus.Stat_currentValue = 0

        pgStatus.Stat_max = pGrid.SelectedItems.Count
        pgStatus.Stat_currentValue = 0
        pgStatus.Stat_Status = "Moving Contacts to new Account"
        pgStatus.Visible = True
        pgStatus.BringToFront()

        StartupGlobals.DTGlobalLogFile.ResetErrorCount()
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Starting moving Contacts to new Account", m_Object, "")

        MoveToAccountID = accountId
        'load data for contact update
        Dim ds As New DataSet
        ' Only Id and AccountID are fetched for the backup, so the restore file holds exactly the
        ' values this move overwrites.
        Dim fieldsToReload() As String = New String() {"Id", "AccountID"}
        sfUtility.BuildDumpDataTable(ds, "Contact", fieldsToReload, "")

        Dim ds2 As New sForceDT
        Dim fields As String
        fields = util.strArray2CSV(fieldsToReload, ",", "", "", "")

        ds2.RetreiveIntoDataSet(ds, fields, m_Object, selectedContactIds, "")

        'save current values to file
        pgStatus.Stat_Status = "Saving backup of original Contact AccountId's"
        Application.DoEvents()
        Dim backupFileName As String = util.getBackupFileName("PowerGRIDAccountMove", m_Object)
        Dim backupExporter As New DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter, _
                                               StartupGlobals.DTGlobalPrims.CSV_TextQualifier, _
                                               StartupGlobals.DTGlobalPrims.CSV_Encoding, _
                                               StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes, _
                                               False)
        backupExporter.dataTable = ds.Tables("Contact")
        backupExporter.TableName = "Contact"
        backupExporter.FileName = backupFileName
        ' The backup is saved before any update is queued, so the restore file exists even if the
        ' move is cancelled or fails part way.
        backupExporter.saveData()

        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", _
                                                                "Move Contact to new Account", _
                                                                m_Object, "Backup file has been saved as: " & backupFileName)


        ' A single-field, single-value pair is reused for every contact, so each queued update
        ' changes only AccountID, to the same target account.
        Dim Cfield(0) As String
        Cfield(0) = "AccountID"

        Dim Cvalue(0) As String
        Cvalue(0) = MoveToAccountID
        ' A cancel pressed during the backup exits before any update is queued and clears the flag
        ' for the next operation.
        If pgStatus.IsCancelled Then
            MsgBox("Contact move cancelled")
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Move Contact to new Account", m_Object, "Contact move cancelled")
            pgStatus.Stat_HideStatus()
            pgStatus.SendToBack()
            pgStatus.IsCancelled = False
            Exit Sub
        End If

        ContactUpdate = New sForceDT.BatchUpdateObjects
        ContactUpdate.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
        ContactUpdate.tableName = "Contact"
        pgStatus.Stat_Status = "Updating Contacts"
        Application.DoEvents()
        ' A cancel inside the loop stops further queuing, and the check at the forceUpdate call
        ' below then skips the final flush.
        For i As Integer = 0 To selectedContactIds.Length - 1

            If pgStatus.IsCancelled Then
                Exit For
            End If

            ' IEEERemainder returns 0 for multiples of 20 (i = 0, 20, 40, ...), so the form
            ' repaints and pumps messages every 20 contacts rather than on every one.
            If Math.IEEERemainder(i, 20) = 0 Then
                Me.Refresh()
                Application.DoEvents()
            End If

            ContactUpdate.addUpdateObject(selectedContactIds(i), Cfield, Cvalue, Nothing, "")
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Updating Contact AccountID", m_Object, "Updating ContactId: " & selectedContactIds(i) & " with AccountId: " & MoveToAccountID)
            pgStatus.Stat_currentValue += 1

        Next
        Application.DoEvents()
        Me.Refresh()
        If Not pgStatus.IsCancelled Then
            ' Flushes whatever is still queued in the batch object. It is skipped when the user
            ' cancelled.
            ContactUpdate.forceUpdate()
        End If

        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Done moving Contacts to new Accounts", m_Object, "")
        StartupGlobals.DTGlobalLogFile.ResetErrorCount()

        pgStatus.Stat_Status = "Refreshing grid data"

        '#####open new Reload data object#######

        '#####set values of new Reload data object#######

        ReloadDataObj = New ReloadData
        ' Reloads only the moved contacts, with the grid's current field list, so the merge below
        ' can overwrite those columns.
        ReloadDataObj.GridDataSet = GRIDdataSet
        ReloadDataObj.Fields = getFields
        ReloadDataObj.RecordsToLoad = util.StringArray2ArrayList(selectedContactIds)
        ReloadDataObj.sfdcObject = m_Object
        ReloadDataObj.StartReload()

        ' The calling thread polls every 100 ms until the reload reports done, so the control is
        ' blocked until then.
        Do Until ReloadDataObj.IsDone
            Threading.Thread.Sleep(100)
        Loop

        '**********process changes*********
        'merge updates into grid dataset
        GRIDdataSet.Relations.Add("CurrentData", GRIDdataSet.Tables("updated").Columns("Id"), GRIDdataSet.Tables(m_Object).Columns("Id"), False)
        For Each dr As DataRow In GRIDdataSet.Tables("updated").Rows
            Dim cRows As DataRow() = dr.GetChildRows("CurrentData")
            For Each crow As DataRow In cRows
                For Each fld As String In getFields
                    crow(fld) = dr(fld)
                Next
            Next
        Next
        ' The relation and the "updated" table are removed after the merge, so the same relation
        ' name can be added again on the next move; DataRelationCollection rejects a duplicate
        ' name.
        GRIDdataSet.Relations.Remove("CurrentData")
        GRIDdataSet.Tables.Remove("updated")

        pgStatus.Stat_HideStatus()
        pgStatus.SendToBack()
        If pgStatus.IsCancelled Then
            MsgBox("Operation was cancelled.  Some of the contacts may have been moved to the new account.  Please check your restore directory for a file that can be used to restore to the original AccountId's", MsgBoxStyle.Information, "New Account")
        Else
            'cycle accepted changes for effected rows
            SuspendGridExBinding()
            ' AcceptChanges on each moved row clears its modified state, so the merged server
            ' values do not appear as pending edits. Rows.Find needs a primary key on the grid
            ' table, and binding is suspended during the loop.
            For Each ci As String In selectedContactIds
                GRIDdataSet.Tables(m_Object).Rows.Find(ci).AcceptChanges()
            Next
            ResumeGridExBinding()
            MsgBox(ReloadDataObj.RecordsToLoad.Count & " " & m_Object & "(s) were added to the a new Account and there were " & StartupGlobals.DTGlobalLogFile.ErrorCount _
                & " errors" & vbCrLf & vbCrLf & "A backup file with the previous AccountIDs has been saved in the Restore directory", MsgBoxStyle.Information, "New Account")
        End If
        pGrid.Refresh()
        pgStatus.IsCancelled = False
    End Sub
    ''' <summary>
    ''' Creates one CampaignMember per selected row through a batched insert. Each member links the
    ''' row's Id to the campaign with the chosen status.
    ''' </summary>
    Private Sub RowEvents_AddToCampaign(ByVal campaignId As String, ByVal campaignStatus As String, ByVal campaignName As String)
        Dim crp As Integer = 0
        pgStatus.Stat_ResetStatus()
        pgStatus.Stat_currentValue = 0
        pgStatus.Stat_max = pGrid.SelectedItems.Count
        pgStatus.Stat_currentValue = 0
        pgStatus.Stat_Status = "Creating Campaign Members"
        pgStatus.Visible = True
        pgStatus.BringToFront()

        StartupGlobals.DTGlobalLogFile.ResetErrorCount()
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Adding campaign links", m_Object, "")

        ' The ID field name is built from the object type. For example, m_Object "Lead" gives
        ' "LeadId" and "Contact" gives "ContactId".
        Dim indFields(2) As String
        indFields(0) = m_Object & "Id"
        indFields(1) = "CampaignID"
        indFields(2) = "Status"

        ' Slots 1 and 2 are fixed for the whole run, and slot 0 is overwritten with each row's Id
        ' before that row is queued.
        Dim data(2) As String
        data(1) = campaignId
        data(2) = campaignStatus
        CampaignInsert = New sForceDT.BatchInsertObjects
        CampaignInsert.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
        CampaignInsert.tableName = "CampaignMember"
        For Each f As GridEXSelectedItem In pGrid.SelectedItems()

            ' crp counts queued rows, so the form repaints every 50 rows (crp = 0, 50, 100, ...).
            If Math.IEEERemainder(crp, 50) = 0 Then
                Me.Refresh()
                Application.DoEvents()
            End If

            data(0) = CStr(f.GetRow.DataRow("Id"))
            CampaignInsert.addInsertObject(indFields, data, Nothing, "")
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "adding campaign link", m_Object, "Added CampaignId: " & campaignId & " with status " & campaignStatus & " to object: " & data(0))
            pgStatus.Stat_currentValue += 1
            crp += 1
        Next
        Application.DoEvents()
        Me.Refresh()

        ' Sends the final partial batch. The message box below reports the error count gathered in
        ' the log during the inserts.
        CampaignInsert.forceInsert()
        pgStatus.Stat_HideStatus()
        pgStatus.SendToBack()

        MsgBox(pGrid.SelectedItems.Count & " " & m_Object & "(s) were added to the Campaign: " & campaignName & " and there were " & StartupGlobals.DTGlobalLogFile.ErrorCount _
               & " errors", MsgBoxStyle.Information, "Add to Campaign")

        'make sure we fill the log file for any failed inserts
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", _
                                                                  "Adding campain links ended", _
                                                                  m_Object, _
                                                                  "Completed adding campaign links with " & StartupGlobals.DTGlobalLogFile.ErrorCount & " errors")
        ' The log is written out and its error count reset after the summary entry, so the next
        ' operation starts counting from zero.
        StartupGlobals.DTGlobalLogFile.ForceWriteLog()
        StartupGlobals.DTGlobalLogFile.ResetErrorCount()


    End Sub
    ''' <summary>
    ''' Builds one LeadConvert per selected row and sends them in groups of batchSize. Each result
    ''' set is passed to the error logger and, if requested, the task creator. Converted rows are
    ''' then removed from the view. Optional IDs left as Nothing are not set, so a fresh contact and
    ''' account are created.
    ''' </summary>
    Private Sub RowEvents_ConvertLeads(ByVal convertedStatus As String, ByVal doNotCreateOpportunity As Boolean, ByVal opportunityName As String, _
                                       ByVal ownerId As String, ByVal sendNotificationEmail As Boolean, _
                                       ByVal createTask As Boolean, ByVal taskSubject As String, ByVal taskDescription As String, Optional ContactID As String = Nothing, _
                                       Optional AccountID As String = Nothing)

        ' With 10 per call, 23 selected leads are sent as two calls of 10 inside the loop (after r
        ' = 9 and r = 19) and one call of 3 after it.
        Dim batchSize As Integer = 10
        Dim leadCnv As New LeadConvert
        Dim leadCnvRV() As LeadConvertResult
        Dim multiLeadCnv() As LeadConvert = Nothing
        Dim multiLeadPointer As Integer = 0

        pgStatus.Stat_ResetStatus()
        pgStatus.Stat_currentValue = 0
        pgStatus.Stat_max = pGrid.SelectedItems.Count
        pgStatus.Stat_currentValue = 0
        pgStatus.Stat_Status = "Converting Leads"
        pgStatus.Visible = True
        pgStatus.BringToFront()

        StartupGlobals.DTGlobalLogFile.ResetErrorCount()
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Lead Conversion Started", m_Object, "")

        For r As Integer = 0 To pGrid.SelectedItems.Count - 1

            leadCnv = New LeadConvert
            With leadCnv
                .leadId = CStr(pGrid.SelectedItems(r).GetRow.DataRow("Id"))
                .convertedStatus = convertedStatus
                .doNotCreateOpportunity = doNotCreateOpportunity
                ' The opportunity name is set only when an opportunity will be created and a name
                ' was given. Otherwise the field stays unset on the request.
                If Not doNotCreateOpportunity And opportunityName.Length > 0 Then
                    .opportunityName = opportunityName
                End If
                ' An empty owner ID leaves ownerId unset, which keeps the lead's own owner.
                If ownerId.Length > 0 Then
                    .ownerId = ownerId
                End If
                .sendNotificationEmail = sendNotificationEmail
                If Not IsNothing(ContactID) Then
                    .contactId = ContactID
                End If
                If Not IsNothing(AccountID) Then
                    .accountId = AccountID
                End If

            End With

            ' The array grows by one slot per lead. After a batch is sent it is set to Nothing,
            ' and ReDim Preserve on Nothing starts a fresh array for the next batch.
            ReDim Preserve multiLeadCnv(multiLeadPointer)
            multiLeadCnv(multiLeadPointer) = leadCnv
            multiLeadPointer += 1
            ' Progress uses the zero-based row index, so it shows one less than the number of
            ' leads queued.
            pgStatus.Stat_currentValue = r
            Application.DoEvents()

            If multiLeadPointer >= batchSize Then
                'send batch to the cloud and clean up
                leadCnvRV = globalSforce.convertLead(multiLeadCnv)
                RowEvents_AddConvertErrorsWarnings(leadCnvRV)
                If createTask Then
                    RowEvents_MakeTasksForNewContactOwners(leadCnvRV, taskSubject, taskDescription)
                End If
                multiLeadCnv = Nothing
                multiLeadPointer = 0
            End If
        Next r
        Application.DoEvents()
        ' A pointer of 1 or more means leads remain after the last full batch, and they are sent
        ' in one last call.
        If multiLeadPointer >= 1 Then
            'send any left over records to the cloud
            leadCnvRV = globalSforce.convertLead(multiLeadCnv)
            If createTask Then
                RowEvents_MakeTasksForNewContactOwners(leadCnvRV, taskSubject, taskDescription)
            End If
            RowEvents_AddConvertErrorsWarnings(leadCnvRV)

        End If
        pgStatus.Stat_HideStatus()
        pgStatus.SendToBack()

        'remove converted leads from view
        RowEvents_RemoveRows()
        'format new indexes
        ReOrderAlvorixIndexColumn(True)
        UpdateStatusDisplay()
        MsgBox("Lead(s) converted and there were: " & StartupGlobals.DTGlobalLogFile.ErrorCount & " Errors")

        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Lead conversion ended", m_Object, "")

        StartupGlobals.DTGlobalLogFile.ForceWriteLog()
        StartupGlobals.DTGlobalLogFile.ResetErrorCount()
    End Sub
    ''' <summary>
    ''' Creates a follow-up Task for each converted lead whose new contact's owner can be found. The
    ''' Task goes to that owner, is due today, and links to the contact and to its opportunity or,
    ''' failing that, its account.
    ''' </summary>
    Private Sub RowEvents_MakeTasksForNewContactOwners(ByRef lcResults() As LeadConvertResult, ByVal taskSubject As String, ByVal taskDesc As String)
        'get data into datatable for processing later
        Dim fieldsInTaskObject() As String = New String() {"OwnerId", "Subject", "Description", "ActivityDate", "WhatId", "WhoId"}
        Dim valuesForTaskObject(5) As String
        Dim tasksObject As New sForceDT.BatchInsertObjects

        Dim sfo As New sForceDT
        Dim ds As New DataSet
        Dim fields(1) As String
        Dim cntr(1) As Integer
        Dim i As Integer = 0
        fields(0) = "id"
        fields(1) = "OwnerId"
        ' Builds an empty table of contact Id and OwnerId. The later owner lookup reads it under
        ' the table name "Contact".
        ds = sfUtility.BuildDumpDataSet("contactdata", "Contact", fields, cntr)
        ' Sized to one slot per result. It is filled only with non-null contact IDs, then trimmed
        ' to the number found.
        Dim contactIds(UBound(lcResults, 1)) As String


        For Each r As LeadConvertResult In lcResults
            If Not IsNothing(r.contactId) Then
                contactIds(i) = r.contactId
                i += 1
            End If
        Next
        ' Trims unused slots. When no result carries a contact ID, i is 0 and ReDim Preserve to -1
        ' leaves an empty array.
        If i <> lcResults.Length Then
            ReDim Preserve contactIds(i - 1)
        End If
        sfo.RetreiveIntoDataSet(ds, util.strArray2CSV(fields, ",", "", "", ""), "Contact", contactIds, "")
        tasksObject.tableName = "Task"
        'create and start an insert batch for tasks
        valuesForTaskObject(1) = taskSubject
        valuesForTaskObject(2) = taskDesc
        valuesForTaskObject(3) = Now.ToString("yyyy-MM-dd")
        For Each r As LeadConvertResult In lcResults

            Dim ownerID As String = RowEvents_ownerByContactID(ds, r.contactId)
            Dim whatID As String
            ' Results with no matching owner are skipped. For example, a failed conversion has no
            ' contactId, the lookup finds nothing and returns "", and no Task is queued.
            If ownerID.Length > 0 Then
                ' WhatId prefers the new opportunity and falls back to the account when no
                ' opportunity was created.
                If Not IsNothing(r.opportunityId) Then
                    whatID = r.opportunityId
                Else
                    whatID = r.accountId
                End If
                valuesForTaskObject(0) = ownerID
                valuesForTaskObject(4) = whatID
                valuesForTaskObject(5) = r.contactId
                tasksObject.addInsertObject(fieldsInTaskObject, valuesForTaskObject, Nothing, "")
            End If
        Next
        tasksObject.forceInsert()
    End Sub
    ''' <summary>
    ''' Looks up OwnerId for a contact in the fetched table by building a Select filter on id. Any
    ''' exception, such as indexing into an empty match array, returns "", which the caller treats
    ''' as no owner.
    ''' </summary>
    Private Function RowEvents_ownerByContactID(ByRef contData As DataSet, ByVal ContactID As String) As String
        Try
            Return util.DbVarAsString(contData.Tables("Contact").Select("id = '" & ContactID & "'")(0)("OwnerId"))
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region
End Class
