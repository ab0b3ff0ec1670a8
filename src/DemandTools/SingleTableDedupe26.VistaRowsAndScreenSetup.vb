' Keeps a local VistaDB table of the records being deduplicated in step with the screens, and sets
' up the setup screens and the duplicates grid. It can update fields, reset the icon value, or
' delete rows by id. It fills the setup lists from the object's metadata in _metaDataSet and from
' rule files on disk. It also reacts to tab changes, grid mouse actions and the show-more-fields
' button. Most methods share _dedupeObject (the table and object name), _vistaDbFileName,
' _vistaLinkedDataSet and _foundDupeStorage. Adding fields runs in a set order: new columns are
' built into the table, data is pulled for every id, the linked dataset is reloaded, and only then
' are grid columns added.
Imports System.Data.OleDb
Imports System.Globalization
Imports Janus.Windows.GridEX
Imports SmartPropertyGrid
Imports System.ComponentModel
Imports System.IO
Imports Janus.Windows.UI.Dock
Imports Janus.Windows.UI.Tab
Imports DemandTools.sForceDT
Imports PhoneNumbers
Imports AlvoRixDataLoader.CollectionsExt
Imports CDIHelpBubble
Imports AlvoRixDNC
Imports DemandTools.MasterRuleSupport
Imports DemandTools.SharedEnums
Imports DemandTools.Core.Diagnostics.Extensions
Imports System.Web
Imports LidorSystems.IntegralUI.Lists
Imports LidorSystems.IntegralUI.Containers.FlexTabControl

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region "vista update, delete, reset"
    ''' <summary>
    ''' For each id, this finds the row through the PK_Id index, writes each flist field from the
    ''' dlist value at the same position, then sets each nlist field to Nothing, and posts the row.
    ''' flist and dlist are parallel arrays, so dlist needs at least as many entries as flist. One
    ''' Try wraps the whole loop, so an exception on any id ends the loop quietly; rows posted
    ''' before it keep their changes and later ids are left unchanged.
    ''' </summary>
    Private Sub Vista_UpdateSingleVistaRow(ByVal objectIds As String(), ByVal flist As String(), ByVal dlist As String(), ByVal nlist As String())
        ' Values arrive as strings and are parsed with this culture, which falls back to en-us
        ' when none is set; for example, "1.5" into a Double column gives 1.5.
        If IsNothing(DTCulture) Then DTCulture = New CultureInfo("en-us")

        Dim vRow As VistaDB.DDA.IVistaDBRow
        ' The database is opened nonexclusive read-write, and the file and table are closed by the
        ' Using blocks even when an exception occurs.
        Using dbNew = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDB.VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Using vTable = dbNew.OpenTable(_dedupeObject, True, False)
                Try
                    ' The loop runs only when there is something to set or to clear; when both
                    ' lists are Nothing, no row is touched.
                    If Not (IsNothing(flist)) Or Not (IsNothing(nlist)) Then
                        For Each objId As String In objectIds
                            ' Find with the PK_Id index moves the table's cursor, and the fields
                            ' are then set through CurrentRow.
                            vTable.Find("Id:'" & objId & "'", "PK_Id", False, False)
                            vRow = vTable.CurrentRow
                            If Not IsNothing(flist) Then
                                For counter As Integer = 0 To UBound(flist)
                                    ' Each value is converted to the column's own .NET type, so
                                    ' the string "42" going into an Int32 column is stored as 42.
                                    vRow(flist(counter)).Value = Convert.ChangeType(dlist(counter), vRow(flist(counter)).SystemType, DTCulture)
                                Next
                            End If
                            ' Clearing runs after setting, so a field named in both flist and
                            ' nlist ends up empty.
                            If Not IsNothing(nlist) Then
                                For counter As Integer = 0 To UBound(nlist)
                                    vRow(nlist(counter)).Value = Nothing
                                Next
                            End If
                            ' The edited row object is assigned back to CurrentRow, and Post then
                            ' writes it to the table.
                            vTable.CurrentRow = vRow
                            vTable.Post()
                        Next
                    End If
                Catch ex As Exception
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Every listed id gets the same icon value, 36. An exception for one id does not stop the
    ''' remaining ids.
    ''' </summary>
    Private Sub Vista_ResetIconsVistaRow(ByVal objectIds As String())
        ' Only the AlvoRix_Icon column is written; no other field changes.
        Using dbNew = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDB.VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Using vTable = dbNew.OpenTable(_dedupeObject, True, False)
                For Each objId As String In objectIds
                    Try
                        ' Here the Try is inside the loop, unlike the update and delete methods,
                        ' which is why one failing id does not stop the rest.
                        vTable.Find("Id:'" & objId & "'", "PK_Id", False, False)
                        ' PutInt32 writes to whichever row Find left current.
                        vTable.PutInt32("AlvoRix_Icon", 36)
                        vTable.Post()
                    Catch ex As Exception
                        'keep going
                    End Try
                Next
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Removes the row for each id that Find locates. One Try covers the whole loop, so an
    ''' exception stops the deletes for all remaining ids.
    ''' </summary>
    Private Sub Vista_DeleteMultipleVistaRow(ByVal objectIds As String())
        Using dbNew = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDB.VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Using vTable = dbNew.OpenTable(_dedupeObject, True, False)
                Try
                    For Each objId As String In objectIds
                        vTable.Find("Id:'" & objId & "'", "PK_Id", False, False)
                        ' A row is deleted only when the cursor is not past the end of the table
                        ' after Find.
                        If Not vTable.EndOfTable Then vTable.Delete()
                    Next
                Catch ex As Exception
                    'keep going
                End Try
            End Using
        End Using
    End Sub
#End Region


#Region "UI Functions"
    ''' <summary>
    ''' Returns a new DataSet holding one empty table named after objectType, with the columns
    ''' ShowField, field, label and order; order defaults to 0. AcceptChanges leaves the new schema
    ''' with no pending changes.
    ''' </summary>
    Private Function BuildDisplayFieldsDataSet(ByVal objectType As String) As DataSet
        Dim FieldsDataSet = New DataSet
        Dim FieldsDataTable = FieldsDataSet.Tables.Add(objectType)
        FieldsDataTable.Columns.Add("ShowField", GetType(Boolean))
        FieldsDataTable.Columns.Add("field", GetType(String))
        FieldsDataTable.Columns.Add("label", GetType(String))
        FieldsDataTable.Columns.Add("order", GetType(Long)).DefaultValue = 0
        FieldsDataTable.AcceptChanges()
        FieldsDataSet.AcceptChanges()
        Return FieldsDataSet
    End Function

    ''' <summary>
    ''' Fills the prefix field list with updateable string and combobox fields, sorted by field
    ''' name, and selects the first one. It then tries to select the default saved for this object
    ''' in STD_RenameDefault.
    ''' </summary>
    Private Sub SetupFieldPrefix()
        UiComboBoxField.Items.Clear()
        Dim mRow As DataRow
        Dim rRow As DataRow
        Dim mRows As DataRow() = _metaDataSet.Tables(_dedupeObject).Select("Updateable AND (type = 'string' OR type = 'combobox')", "field")
        For Each mRow In mRows
            UiComboBoxField.Items.Add(mRow("field"))
        Next
        If UiComboBoxField.Items.Count > 0 Then UiComboBoxField.SelectedIndex = 0

        Try
            ' When no saved row matches this object, indexing (0) throws; the Catch then leaves
            ' the first item selected.
            rRow = DTGlobalPrims.SavedGlobals.Tables("STD_RenameDefault").Select("Object = '" & _dedupeObject & "'")(0)
            UiComboBoxField.SelectedValue = rRow("Field")
        Catch ex As Exception
            'don't set anything
        End Try
    End Sub

    ''' <summary>
    ''' Offers the text-like fields (string, id, phone and email types) as log fields, sorted by
    ''' name, leaving out the field named 'id' itself; the first field is selected when the list is
    ''' not empty.
    ''' </summary>
    Private Sub SetupLogField()
        UiComboBoxLogField.Items.Clear()
        Dim mRow As DataRow
        Dim mRows As DataRow() = _metaDataSet.Tables(_dedupeObject).Select("(type = 'string' OR type = 'id' OR type = 'phone' OR type = 'email') AND field <> 'id'", "field")
        For Each mRow In mRows
            UiComboBoxLogField.Items.Add(mRow("field"))
        Next
        If UiComboBoxLogField.Items.Count > 0 Then UiComboBoxLogField.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists every *.mrXML file in the object's master-rule directory. The display text is the file
    ''' name without its extension, so "Newest.mrXML" shows as "Newest"; Tag and SortTag hold the
    ''' full path. defRule is checked only when at least one item exists.
    ''' </summary>
    Private Sub SetupMasterRuleViews(Optional defRule As String = "")
        checkListBoxDT_MasterRules.ClearData()
        Dim baseDir As String = DTGlobalFiles.baseDirMasterRulesSubDir(_dedupeObject)
        Dim dirInfo As New DirectoryInfo(baseDir)
        ' DirectoryInfo.GetFiles throws when the directory is missing, so the directory must exist
        ' before this call.
        Dim mrFiles As FileInfo() = dirInfo.GetFiles("*.mrXML")
        checkListBoxDT_MasterRules.SuspendUpdate()
        For Each FinfoItem As FileInfo In mrFiles
            Dim mrItem As New CheckListBoxDT_Tree_Item
            mrItem.Text = FinfoItem.Name.Substring(0, FinfoItem.Name.Length - FinfoItem.Extension.Length)
            mrItem.Tag = FinfoItem.FullName
            mrItem.SortTag = FinfoItem.FullName
            checkListBoxDT_MasterRules.Nodes.Add(mrItem)
        Next
        If checkListBoxDT_MasterRules.TotalItemCount > 0 Then
            checkListBoxDT_MasterRules.SetCheckedItemText(defRule)
        End If
        checkListBoxDT_MasterRules.ResumeUpdate()
    End Sub

    ''' <summary>
    ''' Lists *.frXML field-rule files the same way, but SortTag holds the bare name rather than the
    ''' full path.
    ''' </summary>
    Private Sub SetupMasterFieldRuleViews(Optional defRule As String = "")
        checkListBoxDT_FieldRules.ClearData()
        Dim baseDir As String = DTGlobalFiles.baseDirMasterRulesSubDir(_dedupeObject)
        Dim dirInfo As New DirectoryInfo(baseDir)
        Dim frFiles As FileInfo() = dirInfo.GetFiles("*.frXML")
        checkListBoxDT_FieldRules.SuspendUpdate()
        For Each FinfoItem As FileInfo In frFiles
            Dim frItem As New CheckListBoxDT_Tree_Item
            frItem.Tag = FinfoItem.FullName
            frItem.Text = FinfoItem.Name.Substring(0, FinfoItem.Name.Length - FinfoItem.Extension.Length)
            frItem.SortTag = FinfoItem.Name.Substring(0, FinfoItem.Name.Length - FinfoItem.Extension.Length)
            checkListBoxDT_FieldRules.Nodes.Add(frItem)
        Next
        If checkListBoxDT_FieldRules.TotalItemCount > 0 Then
            checkListBoxDT_FieldRules.SetCheckedItemText(defRule)
        End If
        checkListBoxDT_FieldRules.ResumeUpdate()
    End Sub

    ''' <summary>
    ''' Adds each child object that has an updateable or createable relation, once per name.
    ''' </summary>
    Private Sub SetupChildObjectDataView()
        Dim mRow As DataRow
        Dim lastobj As String = "ZZZ"
        checkListBoxDT_MergeObjects.SuspendUpdate()
        ' The rows are sorted by childSObject, so repeats sit next to each other, and comparing
        ' with the previous name is enough to skip them; for example, Contact, Contact, Note adds
        ' Contact and Note.
        Dim mRows As DataRow() = _childObjectDataTable.Select("(Updateable OR Createable)", "childSObject")
        For Each mRow In mRows
            If lastobj <> mRow("ChildSObject") Then
                checkListBoxDT_MergeObjects.AddSingleItem(DbVarAsString(mRow("ChildSObject")))
            End If
            lastobj = DbVarAsString(mRow("ChildSObject"))
        Next
        checkListBoxDT_MergeObjects.ResumeUpdate()
    End Sub

    ''' <summary>
    ''' Lists updateable fields other than RecordTypeId, shown by label with the field name in Tag,
    ''' and checks every item. Fields of type encryptedstring are left out unless the user may view
    ''' encrypted data.
    ''' </summary>
    Private Sub SetupUpdateFieldsDataView()
        Dim mRow As DataRow
        Dim whereClause As String = "updateable AND field <> 'RecordTypeId'"
        If Not DTGlobalUserVars.ViewEncryptedData Then whereClause = "updateable AND field <> 'RecordTypeId' AND type <> 'encryptedstring'"
        checkListBoxDT_UpdateFields.SuspendUpdate()
        Dim mRows As DataRow() = _metaDataSet.Tables(_dedupeObject).Select(whereClause)
        For Each mRow In mRows
            Dim listItem As New CheckListBoxDT_Tree_Item
            listItem.Text = mRow.Item("Label")
            listItem.Tag = mRow.Item("Field")
            listItem.SortTag = mRow.Item("Label")
            checkListBoxDT_UpdateFields.Nodes.Add(listItem)
        Next
        checkListBoxDT_UpdateFields.CheckAll()
        checkListBoxDT_UpdateFields.ResumeUpdate()
    End Sub

    Private Sub SetupMergeFieldsDataView()
        checkListBoxDT_MergeFields.SuspendUpdate()
        Dim mRow As DataRow
        ' Only updateable textarea, multipicklist and boolean fields whose names do not end in
        ' "street" are offered. The display type is kept in ExtraData so later code can tell the
        ' kinds apart.
        Dim mRows As DataRow() = _metaDataSet.Tables(_dedupeObject).Select("updateable AND (field not like '*street') AND ((displayType = 'textarea') OR (displayType = 'multipicklist') OR (displayType = 'boolean'))")
        For Each mRow In mRows
            Dim listItem As New CheckListBoxDT_Tree_Item
            listItem.Text = mRow.Item("Label")
            listItem.Tag = mRow.Item("Field")
            listItem.SortTag = mRow.Item("Label")
            listItem.ExtraData = mRow.Item("displaytype")
            checkListBoxDT_MergeFields.Nodes.Add(listItem)
        Next
        checkListBoxDT_MergeFields.ResumeUpdate()
    End Sub

    ''' <summary>
    ''' Only the Next button text changes: True shows the step 3 text, and False shows the step 2
    ''' text.
    ''' </summary>
    Private Sub HideScreen2(Optional ByVal hideScreen As Boolean = True)
        If hideScreen Then
            ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Step_3_Merge_Control____
        Else
            ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Step_2_Mapping____
        End If
    End Sub

    ''' <summary>
    ''' Drops the found duplicates and the grid binding so a changed setup cannot show stale
    ''' results. Errors while clearing are ignored, and the garbage collector still runs afterwards.
    ''' </summary>
    Private Sub ClearScreen3Data()
        Try
            LabelNumberDupes.Text = ""
            GridEXDupes.DataBindings.Clear()
            _foundDupeStorage = Nothing
            If Not IsNothing(_vistaLinkedDataSet) Then _vistaLinkedDataSet.Reset()
        Catch ex As Exception

        End Try
        GC.Collect()
    End Sub
#End Region

#Region "Screen Handlers"
    ''' <summary>
    ''' Any tab change clears the screen 3 data first. Tabs 0 and 1 show the step 2 text, and tabs 3
    ''' and 4 show the step 3 text.
    ''' </summary>
    Private Sub UiTab1_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Janus.Windows.UI.Tab.TabEventArgs) Handles UiTabDuplicateSource.SelectedTabChanged
        ClearScreen3Data()
        Select Case UiTabDuplicateSource.SelectedIndex
            Case 0, 1
                HideScreen2(False)
            Case 2
                ' Tab 2 needs both an object to dedupe and at least one field to show; otherwise
                ' the user is told and sent back to tab 0.
                If _dedupeObject.Length.Equals(0) OrElse fsShowFields.FieldSelectFieldCount.Equals(0) Then
                    MsgBox("You must select an object to dedupe and fields to show on found duplicates first.")
                    UiTabDuplicateSource.SelectedIndex = 0
                    Exit Sub
                Else
                    HideScreen2(True)
                End If
            Case 3, 4
                HideScreen2(True)
        End Select
    End Sub
#End Region

#Region "Vista Loading"
    ''' <summary>
    ''' Adds a Boolean ShowField column to the object's metadata table when it is missing, and sets
    ''' it to False on every row. AcceptChanges then makes the reset the new baseline, so it does
    ''' not show up as pending edits.
    ''' </summary>
    Private Sub AddUseColToDataset()
        Dim dTable As DataTable, dRow As DataRow
        dTable = _metaDataSet.Tables(_dedupeObject)
        If Not colExists(dTable, "ShowField") Then dTable.Columns.Add("ShowField", Type.GetType("System.Boolean")).DefaultValue = False
        For Each dRow In dTable.Rows
            dRow("ShowField") = False
        Next
        dTable.AcceptChanges()
        _metaDataSet.AcceptChanges()
    End Sub
#End Region

    ''' <summary>
    ''' Reloads only the given ids into _vistaLinkedDataSet, using the fields the grid now shows;
    ''' calc_ columns are excluded because they are not object fields.
    ''' </summary>
    Private Sub UpdateRowsById(ByVal updateIDs As String())
        _getUpdateDataInfo = New RetreiveIntoDataSetX_UpdateTableByID
        _getUpdateDataInfo.IDS_IDlist = updateIDs
        _getUpdateDataInfo.IDS_InDataSet = _vistaLinkedDataSet
        _getUpdateDataInfo.IDS_inTable = _dedupeObject
        _getUpdateDataInfo.IDS_pullFields = CurrentlyDisplayedFields(True)
        _getUpdateDataInfo.IDS_startTime = Now
        _getUpdateDataInfo.SelectIntoDataSetSerial()
    End Sub

    ''' <summary>
    ''' Returns Nothing when no column qualifies, since the array starts as Nothing and grows by one
    ''' for each field added. For example, visible columns id, Name, calc_score and AlvoRix_Icon
    ''' give {id, Name, calc_score}, or {id, Name} when hideCalcFields is True.
    ''' </summary>
    Private Function CurrentlyDisplayedFields(Optional hideCalcFields As Boolean = False) As String()
        Dim fArray As String() = Nothing
        Dim fIndex As Integer = 0
        For Each column As GridEXColumn In GridEXDupes.RootTable.Columns
            ' Internal alvorix_ columns and the view column are never returned, and each data
            ' member appears only once.
            If column.Visible And Not column.DataMember.ToLower.StartsWith("alvorix_") And Not column.DataMember.ToLower.Equals("view") Then
                If Not (hideCalcFields And column.DataMember.ToLower.StartsWith("calc_")) Then
                    If Not InListArray(column.DataMember, fArray, False) Then
                        ReDim Preserve fArray(fIndex)
                        fArray(fIndex) = column.DataMember
                        fIndex += 1
                    End If
                End If
            End If
        Next
        Return fArray
    End Function

    ''' <summary>
    ''' Returns True only when new columns were added and loaded into saveTable. Grid columns are
    ''' changed only when prompts are shown, the linked dataset exists and addExtraFieldsToGridEx is
    ''' set.
    ''' </summary>
    Private Function AddFieldsToMainVistaData(ByVal loadFields As String(), saveTable As String, Optional ByVal addExtraFieldsToGridEx As Boolean = False, Optional ByVal visibleInGrid As Boolean = False) As Boolean
        ' id is always the first field to pull so that rows can be matched through PK_Id, which is
        ' why fieldIndex starts at 1 and any value above 1 means there are new fields.
        Dim fieldsToPull() As String = {"id"}
        Dim fieldIndex As Integer = 1
        Dim IDList As String()
        Dim builderror As String = ""
        Dim extraAdded As Boolean = False
        LabelNumberDupes.Text = My.Resources.SingleTableDedupe_AddFieldsToMainDatasetMultiTable_Loading_extra_field_data_______Please_wait
        Application.DoEvents()

        Dim mainColumns() As String = VistaDbUtil.VistaTableColumns(_vistaDbFileName, saveTable)
        ' Fields that the table already holds are skipped; for example, loadFields {Name, Phone}
        ' against a table that has Name gives fieldsToPull {id, Phone}.
        For Each field As String In loadFields
            If Not inStringArray(field, mainColumns) Then
                ReDim Preserve fieldsToPull(fieldIndex)
                fieldsToPull(fieldIndex) = field
                fieldIndex += 1
            End If
        Next

        If fieldIndex > 1 Then
            VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, saveTable, fieldsToPull, builderror, _dedupeObject, Nothing, True)
            ' Data is fetched for every id in the table, with no filter, so each existing row gets
            ' the new columns filled.
            IDList = GetIDsVista()
            _getDataFields = New VistaDbUtil.RetreiveIntoVistaDb
            _getDataFields.IDS_InVistaDb = _vistaDbFileName
            _getDataFields.IDS_saveTableName = saveTable
            _getDataFields.IDS_inTable = _dedupeObject
            _getDataFields.IDS_pullFields = fieldsToPull
            _getDataFields.IDS_IDlist = IDList
            _getDataFields.IDS_UpdateMode = True
            _getDataFields.IDS_UpdateIndex = "PK_Id"
            _getDataFields.SelectIntoDataSet()
            ' Polls every 200 ms, and DoEvents keeps the form repainting the percentage until the
            ' loader reports it is done.
            While Not _getDataFields.IDS_Done
                LabelNumberDupes.Text = "Loading extra field data " & _getDataFields.IDS_PercentDone.ToString("##.#") & "% complete"
                Application.DoEvents()
                Threading.Thread.Sleep(200)
            End While
            LabelNumberDupes.Text = ""
            ' The linked dataset is reloaded only after the load finishes, and the adapter's
            ' UpdateCommand is then cleared.
            Vista_ADO_Bridge_ReloadDataTableFromVistaData(True, False, True, True)
            If Not (IsNothing(_vistaAdapter)) Then _vistaAdapter.UpdateCommand = Nothing
            extraAdded = True
        End If
        If _mShowPrompts Then
            If Not IsNothing(_vistaLinkedDataSet) Then
                If addExtraFieldsToGridEx Then
                    'add new columns to GridEx
                    For Each field As String In loadFields
                        ' New columns are added as read-only text columns; columns that already
                        ' exist only have their visibility set.
                        If Not (GridEXDupes.Tables("ChildTable").Columns.Contains(field)) Then
                            Dim column As GridEXColumn = GridEXDupes.Tables("Childtable").Columns.Add(field)
                            column.Caption = field
                            column.EditType = EditType.NoEdit
                            column.ColumnType = ColumnType.Text
                            column.DataMember = field
                            column.Visible = visibleInGrid
                        Else
                            GridEXDupes.Tables("ChildTable").Columns(field).Visible = visibleInGrid
                        End If
                    Next
                End If
            End If
        End If
        Return extraAdded
    End Function

    ''' <summary>
    ''' Returns the names of the calc_ columns in the linked dataset's table, or Nothing when there
    ''' are none; _vistaLinkedDataSet must already hold that table.
    ''' </summary>
    Private Function GetCalculatedFields() As String()
        Dim fArray As String() = Nothing
        Dim fIndex As Integer = 0
        For Each column As DataColumn In _vistaLinkedDataSet.Tables(_dedupeObject).Columns
            If column.ColumnName.ToLower.StartsWith("calc_") Then
                ReDim Preserve fArray(fIndex)
                fArray(fIndex) = column.ColumnName
                fIndex += 1
            End If
        Next
        Return fArray
    End Function

    ''' <summary>
    ''' Opens the field chooser with the calculated columns as extra choices and the currently shown
    ''' fields, including calc_ columns, as the starting list. When the user does not cancel, the
    ''' chosen fields are loaded into the local table and shown in the grid, and then each one is
    ''' added to fsShowFields. The UI is disabled for the duration of the load.
    ''' </summary>
    Private Sub ShowSelectNewFieldsToShow(sender As System.Object, e As System.EventArgs) Handles UiButton1.Click
        Using fs As New STD_ShowMoreFieldsMultiTable
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, fs, fs.officeFormAdornerDT)
        fs.Table = _dedupeObject
        fs.ExtraFields = GetCalculatedFields()
        fs.FillControl(CurrentlyDisplayedFields())
        fs.ShowDialog()
        If Not fs.Cancel Then
            DisableUI = True
            AddFieldsToMainVistaData(fs.ShowFields, _dedupeObject, True, True)
            SetLabelNumberDupesText()
            For Each fName As String In fs.ShowFields
                fsShowFields.AddField(fName)
            Next
            DisableUI = False
        End If
        End Using
    End Sub

#Region " Screen 2 "

    Private Function GetIDsVista(Optional dupeKey As String = "", Optional onlyChecked As Boolean = False, Optional onlyIcon As Integer = -1) As String()
        Dim iString As String = ""
        ' Single quotes in the key are escaped before the key is put into the filter text.
        If dupeKey.Length > 0 Then iString &= "AND AlvoRix_dupeKey = '" & escapeSingleQuotes(dupeKey, False) & "' "
        If onlyChecked Then iString &= "AND AlvoRix_Use = True "
        If onlyIcon >= 0 Then iString &= "AND AlvoRix_Icon = " & onlyIcon & " "
        ' Each filter part is added with a leading "AND ", and the first four characters are then
        ' cut off. For example, onlyChecked with onlyIcon = 3 gives "AlvoRix_Use = True AND
        ' AlvoRix_Icon = 3 ". An empty dupeKey or an onlyIcon below 0 adds no filter for that
        ' value.
        If iString.Length > 0 Then iString = iString.Substring(4)
        ' The filter text is empty when no option narrows the ids.
        Return GetIdsFromVisatDb(iString)
    End Function
#End Region

#Region " Screen 3 "

#Region "Main GridEx"
    Private Sub GridExDupesColumnButtonClick(ByVal sender As Object, ByVal e As ColumnActionEventArgs) Handles GridEXDupes.ColumnButtonClick
        ' Opens the record for the id of the row whose column button was clicked.
        ShowSalesforceData(GridEXDupes.GetRow.DataRow("id"), False)
    End Sub

    Private Sub GridExDupesRecordUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEXDupes.RecordUpdated
        SetLabelNumberDupesText()
    End Sub

    ''' <summary>
    ''' Routes mouse clicks on the duplicates grid, and does nothing while _suspendGridExEvents is
    ''' set. A left single click on the use cell with several rows selected applies the check to the
    ''' selection. Left double clicks act on the icon cell, editable child cells or group captions.
    ''' Right clicks open context menus that depend on where the click landed.
    ''' </summary>
    Private Sub GridExDupesMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GridEXDupes.MouseDown
        If _suspendGridExEvents Then Exit Sub
        Dim oh As GridArea = Me.GridEXDupes.HitTest(e.X, e.Y)
        Dim ch As GridEXColumn
        Select Case e.Button
            Case MouseButtons.Left
                Select Case e.Clicks
                    Case 1
                        If oh = GridArea.Cell Then
                            ch = GridEXDupes.ColumnFromPoint(e.X, e.Y)
                            If ch.Key.ToLower.Equals("use") AndAlso GridEXDupes.SelectedItems.Count > 1 Then
                                Dim clickRow As Integer = GridEXDupes.RowPositionFromPoint(e.X, e.Y)
                                ' The clicked row position is passed so the selection can be
                                ' checked from that row.
                                CheckSelectedRows(clickRow)
                            End If
                        End If
                    Case 2
                        If oh = GridArea.Cell Then
                            ch = GridEXDupes.ColumnFromPoint(e.X, e.Y)
                            If ch.Key.ToLower.Equals("icon") Then
                                ' The current row is moved to the clicked row first, because the
                                ' handlers called next act on the current row.
                                GridEXDupes.Row = GridEXDupes.RowPositionFromPoint(e.X, e.Y)
                                SetMasterNonClick()
                            ElseIf ch.AllowSize And ch.Table.Key.ToLower.Equals("childtable") Then
                                GridEXDupes.Row = GridEXDupes.RowPositionFromPoint(e.X, e.Y)
                                GridEXDupes.CurrentColumn = GridEXDupes.ColumnFromPoint(e.X, e.Y)
                                ' Both the row and the column are set first, since the edit acts
                                ' on the current cell.
                                SalesforceEditClick(Nothing, Nothing)
                            End If
                        ElseIf oh = GridArea.GroupCaption Then
                            GridEXDupes.Row = GridEXDupes.RowPositionFromPoint(e.X, e.Y)
                            SetGroupUseNonClick()
                        End If
                End Select
            Case MouseButtons.Right
                If oh = GridArea.Cell Then
                    ch = GridEXDupes.ColumnFromPoint(e.X, e.Y)
                    If ch.Key.ToLower.Equals("icon") Then
                        GridEXDupes.Row = GridEXDupes.RowPositionFromPoint(e.X, e.Y)
                        MasterMenu.MenuItems.Clear()
                        MasterMenu.MenuItems.Add("Force as Master " & _dedupeObject, New System.EventHandler(AddressOf SetMasterClick))
                        MasterMenu.MenuItems.Add("Use Master Rules", New System.EventHandler(AddressOf SetAutoClick))
                        MasterMenu.Show(GridEXDupes, New System.Drawing.Point(e.X, e.Y))
                    ElseIf ch.AllowSize And ch.Table.Key.ToLower.Equals("childtable") Then
                        GridEXDupes.Row = GridEXDupes.RowPositionFromPoint(e.X, e.Y)
                        GridEXDupes.CurrentColumn = GridEXDupes.ColumnFromPoint(e.X, e.Y)
                        MasterMenu.MenuItems.Clear()
                        MasterMenu.MenuItems.Add("Copy", New System.EventHandler(AddressOf CopyCellClick))

                        ' The view option is added only when getSoapTypeExtended returns 0 for the
                        ' clicked column.
                        Dim mInfo As DataTable = DTGlobalMetaData.MetaDataTable(_dedupeObject)
                        Dim soapType As Integer = getSoapTypeExtended(mInfo, ch.Key)
                        If soapType.Equals(0) Then MasterMenu.MenuItems.Add("View Record in Salesforce", New System.EventHandler(AddressOf ViewSfdcObjectFromGrid))
                        MasterMenu.MenuItems.Add("Update Value in Salesforce", New System.EventHandler(AddressOf SalesforceEditClick))
                        MasterMenu.MenuItems.Add("Update Group Rows in Salesforce", New System.EventHandler(AddressOf SalesforceEditAllClick))
                        MasterMenu.Show(GridEXDupes, New System.Drawing.Point(e.X, e.Y))
                    End If
                ElseIf oh = GridArea.GroupCaption Then
                    GridEXDupes.Row = GridEXDupes.RowPositionFromPoint(e.X, e.Y)
                    MasterMenu.MenuItems.Clear()
                    ' This item and the separator have no handler; they act as a heading for the
                    ' group actions.
                    MasterMenu.MenuItems.Add("Apply Actions to Group")
                    MasterMenu.MenuItems.Add("-")
                    ' Group items are looked up in _foundDupeStorage by group caption. Check and
                    ' UnCheck are offered only when the group has no custom merge data.
                    If Not IsNothing(_foundDupeStorage.Item(GridEXDupes.GetRow.GroupCaption)) Then
                        Dim customCount As Integer = _foundDupeStorage.Item(GridEXDupes.GetRow.GroupCaption).CustomMergeData.Length
                        If customCount.Equals(0) Then
                            MasterMenu.MenuItems.Add("Check Group", New System.EventHandler(AddressOf CheckGroupAllClick))
                            MasterMenu.MenuItems.Add("UnCheck Group", New System.EventHandler(AddressOf CheckGroupNoneClick))
                        End If
                    End If
                    MasterMenu.MenuItems.Add("Clear Group", New System.EventHandler(AddressOf CheckClearGroupClick))
                    MasterMenu.MenuItems.Add("Setup Custom Merge", New System.EventHandler(AddressOf CustomMergeClick))
                    MasterMenu.MenuItems.Add("Merge Group", New System.EventHandler(AddressOf MergeCurrentGroupClick))
                    ' BarBreak starts a new menu column for the rule entries. Every rule item
                    ' shares one handler, and the entries differ only by their text.
                    MasterMenu.MenuItems.Add("Apply Rules to Group").BarBreak = True
                    MasterMenu.MenuItems.Add("-")
                    For Each mr As CheckListBoxDT_Tree_Item In checkListBoxDT_MasterRules.Nodes
                        MasterMenu.MenuItems.Add("Rule: " & mr.Text, New System.EventHandler(AddressOf ApplyMasterRuleClick))
                    Next
                    MasterMenu.Show(GridEXDupes, New System.Drawing.Point(e.X, e.Y))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Copies the current row's value in the current column to the clipboard as text.
    ''' </summary>
    Private Sub CopyCellClick(sender As Object, e As EventArgs)
        Dim columnName As String = GridEXDupes.CurrentColumn.DataMember
        Dim cellValue As String = DbVarAsString(GridEXDupes.GetRow.DataRow(columnName))
        Clipboard.SetData(DataFormats.Text, cellValue)
    End Sub

    Private Sub ViewSfdcObjectFromGrid(sender As Object, e As EventArgs)
        Dim columnName As String = GridEXDupes.CurrentColumn.DataMember
        Dim cellValue As String = DbVarAsString(GridEXDupes.GetRow.DataRow(columnName))
        ' Only values 15 or 18 characters long are treated as record ids; other values do nothing.
        If cellValue.Length = 15 Or cellValue.Length = 18 Then ShowSalesforceData(cellValue, False)
    End Sub

#End Region

#End Region

End Class
