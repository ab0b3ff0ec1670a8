' Handles the grid's context-menu actions on records of one object type: merging selected records,
' editing a value across every selected row, deleting or moving a column, and removing rows
' locally or deleting one in Salesforce. A merge runs in three steps: CustomMerge_Click builds
' field and value lists from the dedupe dialog's storage table and starts
' dtsfMergeObjs.MergeObjects with dupeTimer enabled; dupeTimer_Tick updates pgStatus until Done;
' then EndCustomMerge drops the merged-away rows and reloads the master. Edits go through
' SetNewValue, which writes to GRIDdataSet rows found by Id while grid binding is suspended. Rows
' removed from the table get AcceptChanges so they leave it instead of lingering as pending
' deletions. The right-click cell in _selectedMenuRow and _selectedMenuColumn is shared by the
' edit, delete-column and move-column handlers.
Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

#Region "Globals"

#End Region

    ' Object fields used only to trap right click coordinates for standard grid menu

    'This is to clip the right side of the paste block - Gridex allows entire groups of records to be pasted into the grid - all values that go
    ' past the last column are thrown away.
    Private Sub FixClipArrayList(ByRef aList As ArrayList)

        ' Finds the widest row so every row can be padded to it; e.g. rows of length 3, 5 and 4
        ' give mCount 5, and the length-3 and length-4 rows are padded to 5.
        Dim mCount As Integer = 0
        For Each arr() As String In aList
            mCount = Math.Max(mCount, arr.Length)
        Next

        For i As Integer = 0 To aList.Count - 1
            ' Items are read late-bound, so each must be a String array, as the For Each above
            ' already requires.
            If aList.Item(i).length < mCount Then
                aList.Item(i) = PadStringArray(aList.Item(i), mCount)
            End If

        Next


    End Sub

    'adds an entry in the array so that the grid will allow the entry to be pasted in
    Private Function PadStringArray(ByVal strArr() As String, ByVal mCount As Integer) As String()
        ' Each pass grows the array by one slot and fills it with an empty string; e.g. length 3
        ' with mCount 5 adds slots 3 and 4. If the array is already mCount long or longer, the
        ' loop never runs and it comes back unchanged.
        Dim startval As Integer = strArr.Length

        For i As Integer = startval To mCount - 1
            ' ReDim Preserve makes a new array and only the local ByVal reference is pointed at
            ' it, so the caller must take the returned array, as FixClipArrayList does.
            ReDim Preserve strArr(i)
            strArr(UBound(strArr)) = ""
        Next

        Return strArr

    End Function

    Private Function CopyPaste_GetArrayRow(ByRef InArray As ArrayList, ByVal row As Integer) As String()
        ' Wraps the row index so a shorter paste block repeats over the target rows; e.g. with 3
        ' rows in InArray, row 4 maps to 1 and row 5 to 2. InArray must hold at least one row once
        ' row reaches its count.
        If row >= InArray.Count Then row = row Mod InArray.Count

        Return InArray.Item(row)

    End Function
    Protected Sub CustomMerge_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim DedupeForm As New STD_UserLevelDedupe

        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, DedupeForm, DedupeForm.officeFormAdornerDT)
        ' The IDs are captured before the dialog opens and drive both the dialog and the slave
        ' list built below.
        Dim selectedObjectIDs() As String = getSelectedObjectIDs()

        DedupeForm.STD_ObjectIDs = selectedObjectIDs
        DedupeForm.STD_ObjectType = m_Object
        DedupeForm.STD_MetaTable = DTGlobalMetaData.MetaDataTable(m_Object)
        DedupeForm.STD_MasterAccount = ""
        DedupeForm.STD_ShowData()
        DedupeForm.ShowDialog()
        ' A false status leaves the dialog unconfirmed; the form is disposed and nothing is
        ' merged.
        If DedupeForm.STD_Status = False Then DedupeForm.Dispose() : Exit Sub
        ' Anything but Yes, Cancel included, stops the merge before any list is built.
        If MsgBoxResult.Yes <> MsgBox(("You are about to IMMEDIATELY merge " + selectedObjectIDs.Count.ToString + " " + m_Object + " objects into 1 " + m_Object + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "No restore files are created for merging, therefore merges cannot be automatically undone.  Proceed with Merge Selected Records?"), _
         MsgBoxStyle.YesNoCancel, "No restore file created") Then DedupeForm.Dispose() : Exit Sub

        Dim masterAccount As String = DedupeForm.STD_MasterAccount
        Dim objectIDsCustom() As String = DedupeForm.STD_ObjectIDs
        Dim slaveIDs() As String = Nothing
        Dim sizeCounter As Integer = 0

        ' Every chosen ID except the master becomes a slave; e.g. IDs A, B, C with master B give
        ' slaveIDs {A, C}. The array stays Nothing if the master is the only ID.
        For Each idVal As String In objectIDsCustom
            If Not idVal.Equals(masterAccount) Then
                ReDim Preserve slaveIDs(sizeCounter)
                slaveIDs(sizeCounter) = idVal
                sizeCounter += 1
            End If
        Next

        Dim masterOwner As String
        Try ' older versions of DemandTools 
            ' Takes the storage-table row whose Field is OwnerID and reads its Reference_ column
            ' for the master; if that row or column is missing, the owner stays empty.
            masterOwner = DedupeForm.STD_StorageSet.Tables(m_Object).Select("Field = 'OwnerID'")(0)("Reference_" & masterAccount)
        Catch ex As Exception
            masterOwner = ""
        End Try
        Dim flistC() As String = Nothing
        Dim dlistC() As String = Nothing
        Dim nlistC() As String = Nothing

        Dim masterValue As String = "", tempString As String = ""
        Dim fieldCount As Integer = 0 'only used for the object compare row in the temp table since this is a weird table
        ' Each storage row describes one field, with a Merge flag and, per record, a Use_ flag and
        ' a Reference_ value. flistC and dlistC collect field names and new values in parallel,
        ' with fieldCount as their shared index.
        For Each cRow As DataRow In DedupeForm.STD_StorageSet.Tables(m_Object).Select("Field <> '_Master'")
            masterValue = ""
            ' With Merge set, the values of every record whose Use_ flag is set are combined into
            ' one value for the master.
            If CBool(cRow("Merge")) Then
                'handle multiselects
                Dim fieldType As String = getMetaFieldType(DTGlobalMetaData.MetaDataTable(m_Object), cRow("Field"))
                ' Multi-select values are joined with a leading ";" and passed through
                ' cleanMultiSelect, then compared with the master's value ignoring case; the field
                ' is sent only when they differ.
                If fieldType.ToLower.Equals("multipicklist") Then
                    For Each crmfusionKey As String In objectIDsCustom
                        If cRow("Use_" & crmfusionKey) Then
                            masterValue = masterValue & ";" & DbVarAsString(cRow("Reference_" & crmfusionKey))
                        End If
                    Next
                    masterValue = sfUtility.cleanMultiSelect(masterValue)
                    If Not masterValue.ToLower.Equals(DbVarAsString(cRow("Reference_" & masterAccount)).ToLower) Then
                        ReDim Preserve flistC(fieldCount)
                        ReDim Preserve dlistC(fieldCount)
                        flistC(fieldCount) = cRow("Field")
                        dlistC(fieldCount) = masterValue
                        fieldCount += 1
                    End If
                Else
                    ' Other types join each used non-empty value with a line break in front, so
                    ' "x" and "y" give CR LF x CR LF y; empty values are skipped and the
                    ' comparison with the master's value is case-sensitive.
                    For Each crmfusionKey As String In objectIDsCustom
                        If cRow("Use_" & crmfusionKey) And DbVarAsString(cRow("Reference_" & crmfusionKey)).Length > 0 Then
                            masterValue = masterValue & vbCrLf & DbVarAsString(cRow("Reference_" & crmfusionKey))
                        End If
                    Next
                    If Not masterValue.Equals(DbVarAsString(cRow("Reference_" & masterAccount))) Then
                        ReDim Preserve flistC(fieldCount)
                        ReDim Preserve dlistC(fieldCount)
                        flistC(fieldCount) = cRow("Field")
                        dlistC(fieldCount) = masterValue
                        fieldCount += 1
                    End If
                End If
            Else
                ' Without Merge, only the first record whose Use_ flag is set counts: if it is the
                ' master or holds the master's value nothing is sent, otherwise its value is sent
                ' for this field.
                For Each CrmfusionKey As String In objectIDsCustom
                    If CBool(cRow("Use_" & CrmfusionKey)) Then
                        If CrmfusionKey = masterAccount OrElse DbVarAsString(cRow("Reference_" & CrmfusionKey)).Equals(DbVarAsString(cRow("Reference_" & masterAccount))) Then
                            Exit For
                        Else
                            ReDim Preserve flistC(fieldCount)
                            ReDim Preserve dlistC(fieldCount)
                            flistC(fieldCount) = cRow("Field")
                            dlistC(fieldCount) = DbVarAsString(cRow("Reference_" & CrmfusionKey))
                            fieldCount += 1
                            Exit For
                        End If
                    End If
                Next
            End If
        Next

        ' nlistC is still Nothing when passed, so only field and value lists built above go in.
        cleanFlistDlistNlist(flistC, dlistC, nlistC)
        cleanFlistDates(flistC, dlistC, DTGlobalMetaData.MetaDataTable(m_Object)) ' parse out the dates so these can be placed into the salesforce.  Will not prevent other functions from dieing though

        ' The merge object is reset and then loaded with master, owner, slaves and the three
        ' lists; ShowEndMsg is off because EndCustomMerge shows the result.
        dtsfMergeObjs.Reset()
        dtsfMergeObjs.MasterID = masterAccount
        dtsfMergeObjs.MasterOwnerID = masterOwner
        dtsfMergeObjs.ReassignOwnerTable = Nothing
        dtsfMergeObjs.SlaveIDs = slaveIDs
        dtsfMergeObjs.Objecttype = m_Object
        dtsfMergeObjs.ShowEndMsg = False
        dtsfMergeObjs.Flist = flistC
        dtsfMergeObjs.Dlist = dlistC
        dtsfMergeObjs.Nlist = nlistC
        ' The status panel uses a fixed 0 to 1 range at 1 with no cancel button, because only the
        ' status text and elapsed time change during the merge.
        pgStatus.Visible = True
        pgStatus.Stat_Status = "Merging Records"
        pgStatus.Stat_currentValue = 1
        pgStatus.Stat_min = 0
        pgStatus.Stat_max = 1
        pgStatus.Stat_currentValue = 1
        pgStatus.HideCancel()
        pgStatus.BringToFront()
        ' Refresh and DoEvents let the panel paint before the merge call starts.
        Me.Refresh()
        Application.DoEvents()
        ' The timer is enabled before MergeObjects so its ticks can poll Done and finish the merge
        ' through EndCustomMerge.
        dupeTimer.Enabled = True
        DedupeForm.Dispose()
        DedupeForm = Nothing
        ' Resetting here means the error count shown in EndCustomMerge covers only this merge.
        DTGlobalLogFile.ResetErrorCount()

        DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Dedupe single group started", m_Object, "")
        ' Logs e.g. "Merge ids(A,C) to Id:B", with the slave IDs comma-joined and unquoted.
        DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Merge", m_Object, "Merge ids(" & strArray2CSV(slaveIDs, ",", "", "", "") & ") to Id:" & masterAccount)

        dtsfMergeObjs.MergeObjects()

    End Sub

    Private Sub EndCustomMerge()

        ' The count is slaves plus the master; e.g. 2 slaves on Account give "3 Accounts were
        ' merged into 1 Account with 0 errors". SlaveIDs must not be Nothing here.
        Dim endString As String = (dtsfMergeObjs.SlaveIDs.Count + 1).ToString & " " & m_Object & "s were merged into 1 " & m_Object & " with " & DTGlobalLogFile.ErrorCount & " errors"
        DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Dedupe single group ended", m_Object, "")
        DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", endString, "", "")
        DTGlobalLogFile.ResetErrorCount()
        DTGlobalLogFile.ForceWriteLog()

        'delete rows physically - first time must be done using datarow.delete - calling Data
        For Each delRows As DataRow In GRIDdataSet.Tables(m_Object).Select("Id in (" & strArray2CSV(dtsfMergeObjs.SlaveIDs, ",", "'", "", "") & ")")
            delRows.Delete()
        Next
        If Not IsNothing(GRIDdataSet.Tables(m_Object).GetChanges(DataRowState.Deleted)) Then
            ' Deleted rows are hidden from a plain Select, so the Deleted row state is needed to
            ' reach them; AcceptChanges then removes them from the table for good.
            For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Select(Nothing, Nothing, DataViewRowState.Deleted)
                dRow.AcceptChanges()
            Next
        End If

        UpdateStatusDisplay()
        ForceGridUpdate(pGrid)
        Application.DoEvents()
        ' Pauses half a second after the refresh before the master row is reloaded.
        System.Threading.Thread.Sleep(500)

        'collapse the grid - it can destroy itself while the PG.delete is executed: collapsing it hides the node even if it does destroy the child nodes
        ReloadRow(dtsfMergeObjs.MasterID)

        ' The index column is renumbered after rows have been removed.
        ReOrderAlvorixIndexColumn(True)

        ' Rows.Find uses the table's primary key, so the master row must still be in the table
        ' under its Id.
        GRIDdataSet.Tables(m_Object).Rows.Find(dtsfMergeObjs.MasterID).AcceptChanges() 'need to ensure row was properly updated
        DMsgBox(endString, "Merge Complete")


    End Sub
    Private Function getSelectedObjectIDs() As String()

        'build the list of selected objects we are deduping
        Dim IDs(pGrid.SelectedItems.Count - 1) As String
        ' IDs is sized to the selection count, so an empty selection gives an empty array.
        For i As Integer = 0 To pGrid.SelectedItems.Count - 1
            IDs(i) = pGrid.SelectedItems(i).GetRow.DataRow("Id")
        Next
        Return IDs
    End Function
    Private Sub dupeTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dupeTimer.Tick

        ' Elapsed time since dtGET.IDS_startTime is shown as HH:MM:SS; e.g. 1 h 5 min 9 s shows
        ' 01:05:09, and whole days are not shown.
        Dim timeCalc As TimeSpan = Date.Now.Subtract(dtGET.IDS_startTime)
        pgStatus.Stat_totalTime = timeCalc.Hours.ToString("00") & ":" & _
                                timeCalc.Minutes.ToString("00") & ":" & timeCalc.Seconds.ToString("00")
        pgStatus.Stat_Status = dtsfMergeObjs.Status

        If dtsfMergeObjs.Done Then
            ' The timer is stopped first so EndCustomMerge runs only once per merge.
            dupeTimer.Enabled = False
            pgStatus.Visible = False
            pgStatus.SendToBack()
            EndCustomMerge()
        End If
    End Sub
    Protected Sub SalesforceEdit_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim myPoint As New Point
        Dim myRect As New Rectangle
        Dim colName As String


        ' Owner and RecordType are the only sub-objects whose columns can be edited; such a column
        ' is edited through its lookup Id field.
        Dim sitemsListAddBack() As String = New String() {"Owner", "RecordType"}
        ' mi can be Nothing when the handler is called with no menu item; the IsNothing(mi) checks
        ' below treat that as a plain edit.
        Dim mi As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
        Dim SalesForceEditor As New MassEffectSetConstant
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, SalesForceEditor, SalesForceEditor.officeFormAdornerDT)

        'find which field has been edited
        Try
            'if the row is -1 (i.e. the column header is selected multiple- or 0 (no row selected) be sure to divert attempts to open up the edit form
            colName = GridUtil_SingleColumnSelectedCol(pGrid).DataMember

            ' subLevel 1 is a field on this object, subLevel 2 a field of an Owner or RecordType
            ' sub object. Anything deeper is refused.
            If IsNothing(colName) Then Exit Sub
            ' "Name" gives 1 part, "Owner.Name" gives 2 and "Account.Owner.Name" gives 3, which is
            ' refused.
            Dim subLevelDivide() As String = colName.Split(".")
            Dim subLevel As Integer = subLevelDivide.Length

            If subLevel > 2 Then
                MsgBox("You can not edit this fields as it references 2 levels below the current record")
                Exit Sub
            End If
            'try to edit direct fields fields from the parent object 
            If subLevel = 1 Then
                Try
                    ' A field the metadata marks as not updateable is refused, and any exception
                    ' while checking also counts as not editable.
                    If Not getFieldUpdateable(DTGlobalMetaData.MetaDataTable(m_Object), colName) Then
                        MsgBox("This is a Non-Updateable field")
                        Exit Sub
                    End If


                Catch ex As Exception
                    MsgBox("You can not edit this field")
                    Exit Sub

                End Try
                'try to edit the subobject AccountID.Name field
            ElseIf subLevel = 2 Then
                ' E.g. "Owner.Name" becomes "OwnerId", so the editor changes the reference, not
                ' the owner's name.
                If InListArray(colName.Split(".")(0), sitemsListAddBack, False) Then
                    colName = colName.Split(".")(0) & "Id"
                Else
                    MsgBox("You can not edit this sub object")
                    Exit Sub
                End If
            End If
            ' A menu row above the first visible row is replaced by FirstRow, so the editor is
            ' placed at a cell in view, in screen coordinates.
            myRect = pGrid.GetCellBounds(Math.Max(_selectedMenuRow, pGrid.FirstRow), _selectedMenuColumn)
            myPoint = pGrid.PointToScreen(myRect.Location)
            SalesForceEditor.ObjectType = m_Object
            SalesForceEditor.Field = colName

            ' get the current value of the cell - need to snag this here in case there was an transition from an update cell (groups) to the desired cell.
            If IsNothing(mi) OrElse Not (mi.Text.ToLower.Equals("edit append") Or (mi.Text.ToLower.Equals("edit prepend"))) Then
                If GRIDdataSet.Tables(m_Object).Columns(colName).DataType.Equals(GetType(Double)) Then
                    SalesForceEditor.CurrentValue = DbVarAsDouble(pGrid.GetRow(_selectedMenuRow).DataRow(colName)).ToString(".###############")
                Else
                    SalesForceEditor.CurrentValue = DbVarAsString(pGrid.GetRow(_selectedMenuRow).DataRow(colName))
                End If
            End If

            SalesForceEditor.NewLocation = myPoint
            SalesForceEditor.DontShowAllowInvalidInput = True
            SalesForceEditor.UpdateMode = True
            SalesForceEditor.MakeFormSizeable = True
            SalesForceEditor.ButtonText = "Update Value"
            SalesForceEditor.FormText = "Salesforce Update"
            SalesForceEditor.HideLoadDateButton = True
            SalesForceEditor.ShowFilterButton = True
            SalesForceEditor.ForceFormFit = True
            ' Extra lookups registered for this object and field replace the editor's picklist
            ' values and multi-select setting.
            If ExtraFieldLookups(m_Object, colName) Then
                SalesForceEditor.OverridePicklistValues = ExtraFieldLookups.Item(m_Object, colName).showValues
                SalesForceEditor.OverrideMultiSelect = ExtraFieldLookups.Item(m_Object, colName).multSelect
            End If
            SalesForceEditor.ShowValues()
            ' The dialog is skipped for an invalid field; ReturnStatus alone then decides whether
            ' anything is written.
            If Not SalesForceEditor.NonValidField Then
                SalesForceEditor.ShowDialog(Me.pGrid)
            End If
            'see if there were changes made,  if so follow the changes
            If SalesForceEditor.ReturnStatus Then
                ' With no menu item the new value simply replaces the old one.
                If IsNothing(mi) Then
                    SetNewValue(SalesForceEditor.SetValue, colName)
                Else
                    If mi.Text.ToLower.Equals("edit append") Then
                        ' Append merges only multi-select and text-area fields; for any other type
                        ' nothing is written.
                        Select Case getMetaFieldVariableExtended(DTGlobalMetaData.MetaDataTable(m_Object), colName, "type").ToLower
                            Case "multipicklist"
                                SetNewValue(SalesForceEditor.SetValue, colName, DTConstants.PowerGridMergeType.MultiSelect)
                            Case "textarea"
                                SetNewValue(SalesForceEditor.SetValue, colName, DTConstants.PowerGridMergeType.TextArea)
                        End Select
                    ElseIf mi.Text.ToLower.Equals("edit prepend") Then
                        ' Prepend always merges as text, placing the new value before the existing
                        ' one.
                        SetNewValue(SalesForceEditor.SetValue, colName, DTConstants.PowerGridMergeType.TextArea, True)

                    Else
                        SetNewValue(SalesForceEditor.SetValue, colName)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error attempting to edit value: " & ex.Message)
        Finally
            ' Finally disposes the editor on every path, including the early Exit Sub calls inside
            ' the Try; those paths skip UpdateStatusDisplay.
            SalesForceEditor.Dispose()
        End Try
        UpdateStatusDisplay()
    End Sub
    Private Sub SetNewValue(ByVal newVal As String, ByVal fieldName As String, Optional ByVal mergeType As DTConstants.PowerGridMergeType = DTConstants.PowerGridMergeType.None,
                            Optional ByVal PrePendMerge As Boolean = False)
        Dim tempString As String = "", mergeVal As String = ""
        ' Keys are selected Ids; Hashtable.Add throws on a repeated key, so each selected Id must
        ' appear only once.
        Dim distinctSelectedIDs As New Hashtable
        Dim key As String, setRow As DataRow
        For Each mRow As Janus.Windows.GridEX.GridEXSelectedItem In pGrid.SelectedItems
            key = mRow.GetRow.DataRow("Id")
            distinctSelectedIDs.Add(key, key) 'attempting to edit every entry in grid - open manu and override for only selected entries
        Next
        ' Binding is suspended while rows are written and resumed before the grid is forced to
        ' update and repaint.
        SuspendGridExBinding()
        For Each key In distinctSelectedIDs.Keys
            setRow = GRIDdataSet.Tables(m_Object).Rows.Find(key)
            Select Case mergeType
                Case DTConstants.PowerGridMergeType.MultiSelect
                    tempString = DbVarAsString(setRow(fieldName))
                    ' The existing value and the new one are joined with ";" and passed through
                    ' cleanMultiSelect; e.g. "A;B" and "C" go in as "A;B;C".
                    mergeVal = sfUtility.cleanMultiSelect(tempString & ";" & newVal)
                Case DTConstants.PowerGridMergeType.TextArea
                    tempString = DbVarAsString(setRow(fieldName))
                    If PrePendMerge Then
                        ' Prepend gives new, a line break, then old; tabs, line breaks and spaces
                        ' are trimmed from both ends, so an empty old value leaves just the new
                        ' value.
                        mergeVal = (newVal & vbCrLf & tempString).Trim(vbTab, vbLf, vbCr, " ")
                    Else
                        mergeVal = (tempString & vbCrLf & newVal).Trim(vbTab, vbLf, vbCr, " ")
                    End If
                Case Else
                    mergeVal = newVal
            End Select
            ' Only a changed value is written, so unchanged rows stay unmodified; an empty result
            ' is stored as DBNull.
            If Not DbVarAsString(setRow(fieldName)).Equals(DbVarAsString(mergeVal)) Then
                If mergeVal.Length = 0 Then setRow(fieldName) = DBNull.Value Else setRow(fieldName) = mergeVal
            End If
        Next
        ResumeGridExBinding()
        ForceGridUpdate(pGrid)
        pGrid.Refresh()


    End Sub
    Protected Sub DeleteColumn_click(ByVal sender As Object, ByVal e As EventArgs)

        ' The column comes from the right-clicked position, not from the grid's current column.
        Dim deleteColname As String = pGrid.CurrentTable.Columns.GetColumnInPosition(_selectedMenuColumn).DataMember

        ' Id is the key that Find and the Id-based Select calls in this class rely on.
        If deleteColname.ToLower.Equals("id") Then MsgBox("You cannot delete the Id column") : Exit Sub
        If MsgBoxResult.Yes <> MsgBox("Delete the column: " & deleteColname & "?", MsgBoxStyle.YesNoCancel, "Delete Column") Then Exit Sub

        'Delete Col from current grid layout
        pGrid.CurrentTable.Columns.Remove(deleteColname)
        'Delete record data for the col
        GRIDdataSet.Tables(m_Object).Columns.Remove(deleteColname)
        'Maybe Keep, Some day replace getFields String with a ColumnCollection object
        getFields = RemoveIndexFromArray(getFields, Array.IndexOf(Of String)(getFields, deleteColname), GetType(String))
        ' The shortened field list is passed to the search and sort controls so they stop offering
        ' the removed column.
        GridSearch1.getFields = getFields
        SortOrder1.getFields = getFields
        ' The layout is captured after the column is gone, so it no longer holds it.
        CurrentLayout = Me.GridSetup_GetCurrentLayout
        ResetChangedRowsRepair(GRIDdataSet.Tables(m_Object))

        ' Search and sort entries that still name the removed column are cleared.
        GridSearch1_CleanStack(deleteColname)
        SortOrder1_CleanSortFields(deleteColname)

        pGrid.Refresh()

    End Sub

    Protected Sub MoveColumn_click(ByVal sender As Object, ByVal e As EventArgs)

        pGrid.Refresh() 'supposedly the janus bug to mess with column headers
        Dim ColMove As New ColumnMove
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, ColMove, ColMove.officeFormAdornerDT)
        ' The last allowed position is the visible column count plus one.
        ColMove.LastColumn = MoveColumn_VisibleColumnCount + 1

        ColMove.InitialValue = _selectedMenuColumn
        ColMove.VisualStyleManager = VisualStyleManagerMain
        ColMove.NewLocation = Cursor.Position
        ColMove.ShowDialog(pGrid)


        ' The column moves only when OK was pressed, to the position chosen in the dialog.
        If ColMove.OK_Pressed Then pGrid.CurrentTable.Columns.GetColumnInPosition(_selectedMenuColumn).Position = ColMove.NewColumnLocation

    End Sub
    Private Function MoveColumn_VisibleColumnCount() As Integer
        Dim total As Integer = 0
        For Each col As Janus.Windows.GridEX.GridEXColumn In pGrid.CurrentTable.Columns
            ' Only visible columns are counted.
            If col.Visible Then total += 1
        Next


        Return total
    End Function
    Private Sub RowEvents_RemoveRows()
        'used when a row is forcibly removed from the grid.  This only happens in a click | delete command, not SF delete
        '   command where we are killing whole batches of data.
        pGrid.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        ' AllowDelete is turned on only around this call, so the grid deletes rows only through
        ' this code path.
        pGrid.Delete()
        pGrid.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
        ' As in EndCustomMerge, deleted rows get AcceptChanges so they leave the table instead of
        ' staying as pending deletions.
        If Not IsNothing(GRIDdataSet.Tables(m_Object).GetChanges(DataRowState.Deleted)) Then
            For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Select(Nothing, Nothing, DataViewRowState.Deleted)
                dRow.AcceptChanges()
            Next
        End If
        ReOrderAlvorixIndexColumn(True)
        UpdateStatusDisplay()

    End Sub
    Protected Sub RowEvents_selectAllRows_click(ByVal sender As Object, ByVal e As EventArgs)
        MsgBox("SelectAllRows_click")
    End Sub
    Protected Sub RowEvents_delNow_click(ByVal sender As Object, ByVal e As EventArgs)

        ' Only Yes proceeds; No and Cancel leave the record untouched.
        If MsgBoxResult.Yes <> MsgBox("This will permanently delete this record in Salesforce IMMEDIATELY.  Continue?", MsgBoxStyle.YesNoCancel) Then Exit Sub

        Dim deleteIDs(0) As String
        ' Only the first selected item's Id is sent for deletion.
        deleteIDs(0) = pGrid.SelectedItems(0).GetRow.DataRow("Id")
        Dim deleteReturnResult As salesforce.Sforce.DeleteResult() = globalSforce.delete(deleteIDs)

        ' The single result matches the single Id; the row is removed from the grid only on
        ' success, otherwise the errors are logged and shown and the grid is left as it was.
        If deleteReturnResult(0).success Then

            pGrid.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            pGrid.Delete()
            pGrid.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            If Not IsNothing(GRIDdataSet.Tables(m_Object).GetChanges(DataRowState.Deleted)) Then
                For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Select(Nothing, Nothing, DataViewRowState.Deleted)
                    dRow.AcceptChanges()
                Next
            End If
            ReOrderAlvorixIndexColumn(True)

        Else
            DTGlobalLogFile.WriteSalesforceDeleteReturnErorrs(deleteReturnResult)
            Dim errMsg As String = "Error deleting object: " & Chr(13) & Chr(10) & Chr(13) & Chr(10)
            errMsg &= GetSalesForceErrorString(deleteReturnResult(0).errors)
            MsgBox(errMsg)

        End If

        ' The status display is updated on both the success and the error path.
        UpdateStatusDisplay()


    End Sub


End Class
