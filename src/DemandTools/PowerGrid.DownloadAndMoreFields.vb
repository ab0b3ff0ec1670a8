' Downloads Salesforce records for the object in m_Object into GRIDdataSet and shows them in the
' pGrid grid. It also adds more rows or more columns to an existing download, reloads single rows,
' and starts posting. A full or additional download runs DownLoad_GetData, which builds a SOQL
' query and starts dtGET; GridTimer then polls dtGET and, when it finishes, calls
' DownLoad_DownLoadDone or DownLoad_DownLoadDoneAdditional. The extra-field path runs dtRetrieve
' into a temporary "MergeData" table, and RetrieveTimer polls it before RecievedFieldData merges
' the new columns. The parallel arrays getFields and getTypes must stay index-aligned across all
' of these steps.
Imports System.ComponentModel
Imports DemandTools.sForceDT
Imports Janus.Windows.EditControls
Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Renumbers AlvoRix__Index 1..n in the current sort order. Pass False only when the caller has
    ''' already suspended grid binding, since this resumes it at the end.
    ''' </summary>
    Public Sub ReOrderAlvorixIndexColumn(Optional ByVal suspendBinding As Boolean = True)
        ' After the loops this holds n+1, which becomes the autoincrement seed so rows added later
        ' continue the numbering.
        Dim index As Integer = 1

        If suspendBinding Then
            SuspendGridExBinding()
        End If
        ' Auto-increment is switched off while values are written explicitly, then switched back
        ' on with a seed past the last value written.
        GRIDdataSet.Tables(m_Object).Columns("AlvoRix__Index").AutoIncrement = False

        If Not IsNothing(CurrentSortOrder) Then
            ' Builds a DataTable.Select sort expression; for example, fields Name and City with
            ' ascending flags True and False give "Name ASC,City DESC,". The sort arrays must be
            ' index-aligned and non-empty here.
            Dim sb As New Text.StringBuilder()
            For sloop As Integer = 0 To CurrentSortOrder.Length - 1
                sb.Append(CurrentSortOrder(sloop) & " ")
                If CurrentSortAscending(sloop) Then sb.Append("ASC,") Else sb.Append("DESC,")
            Next
            sb.Length = sb.Length - 1
            ' An empty filter selects all current rows, returned as an array in the requested sort
            ' order.
            Dim inDrs() As DataRow = GRIDdataSet.Tables(m_Object).Select("", sb.ToString)
            For Each dr In inDrs
                ' The original state is kept so that unchanged rows can be re-accepted, which
                ' means renumbering is never reported as an unsaved edit. Added or modified rows
                ' keep their state.
                Dim rs As DataRowState = dr.RowState
                dr("AlvoRix__Index") = index
                index += 1
                If rs = DataRowState.Unchanged Then dr.AcceptChanges()
            Next
        Else
            For Each dr As DataRow In GRIDdataSet.Tables(m_Object).Rows
                Dim rs As DataRowState = dr.RowState
                dr("AlvoRix__Index") = index
                index += 1
                If rs = DataRowState.Unchanged Then dr.AcceptChanges()
            Next
        End If
        GRIDdataSet.Tables(m_Object).Columns("AlvoRix__Index").AutoIncrement = True
        ' With n rows renumbered, the seed becomes n+1; for example, 250 rows give a seed of 251.
        GRIDdataSet.Tables(m_Object).Columns("AlvoRix__Index").AutoIncrementSeed = index
        GRIDdataSet.Tables(m_Object).Columns("AlvoRix__Index").AutoIncrementStep = 1

        ' Binding is resumed only if this call suspended it, matching the contract in the summary.
        If suspendBinding Then
            ResumeGridExBinding()
        End If
        pGrid.Refresh()
    End Sub

#Region "Download Data From Salesforce"

    Private Sub DownLoad_UiButtonGetData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonGetData.Click
        TogglePowerGridToday(True)
        TogglePowerGridToday(True)      'sets the grid to today (if it hasnt already been done) and then toggles it 2 clicks so it maintains original state
        If DataLoaded Then
            ' The prompt only appears once data is loaded; any answer other than Yes cancels the
            ' reload and keeps the current rows and edits.
            Dim changeresults As cellChangeDictionary = PostData_findChangedData(False)
            If (changeresults.changeRowCount + changeresults.deleteRowCount) > 0 Then
                If MsgBox("There are " & changeresults.changeRowCount & " modified rows that have not been saved and " & changeresults.deleteRowCount & " rows marked for deletion.  Continue?", MsgBoxStyle.YesNo, "Unsaved Changes") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If
        End If
        ' False means the grid and dataset are replaced. The "more data" button sets True so rows
        ' are appended instead, and it skips this prompt because existing rows are kept.
        LoadAdditionalData = False
        DownLoad_DownloadDataButtonClickAsync()
    End Sub

    Private Sub DownLoad_UiButtonGetMoreData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonGetMoreData.Click

        TogglePowerGridToday(True)
        LoadAdditionalData = True
        DownLoad_DownloadDataButtonClickAsync()
    End Sub

    Private Sub DownLoad_GetData()
        ' Old searches refer to the previous rows, so the stack is emptied and re-shared with the
        ' search control.
        SearchStack.Clear()
        GridSearch1.SearchStack = SearchStack
        ' The row-formatting handler is re-attached by the timer's cancel and error paths and by
        ' DownLoad_DownLoadDone.
        RemoveHandler pGrid.FormattingRow, AddressOf GridExEvents_PGridFormattingrow       'this is added back when refresh complete
        ' A full reload discards the grid and dataset; DoEvents lets the reset grid repaint before
        ' the download starts.
        If LoadAdditionalData = False Then
            pGrid.Reset()
            Me.Refresh()
            Application.DoEvents()
            GRIDdataSet = Nothing
        End If

        Dim SOQL As New Text.StringBuilder
        ' Id is forced to index 0 by shifting both arrays up one slot, so ["Name","Phone"] becomes
        ' ["Id","Name","Phone"] and the types keep their positions.
        If util.InListArray("Id", getFields, False) = False Then
            ReDim Preserve getFields(UBound(getFields) + 1)
            ReDim Preserve getTypes(UBound(getTypes) + 1)
            For idloop As Integer = UBound(getFields) To 1 Step -1
                getFields(idloop) = getFields(idloop - 1)
                getTypes(idloop) = getTypes(idloop - 1)
            Next
            getFields(0) = "Id"
            getTypes(0) = 0
        End If

        dtGET = New sForceDT.SelectIntoDataSetX

        ' Extra rows land in a temporary "MoreData" table, which is merged later. A full load
        ' builds a fresh dataset whose table is named after the object.
        If LoadAdditionalData Then
            sfUtility.BuildDumpDataTable(GRIDdataSet, "MoreData", getFields, getTypes, False)
            GRIDdataSet.Tables("MoreData").Columns("Id").Unique = True
        Else

            GRIDdataSet = sfUtility.BuildDumpDataSet("PowerGrid", m_Object, getFields, getTypes)
            ' The index auto-increments 1, 2, 3… as rows arrive, recording download order until
            ' ReOrderAlvorixIndexColumn renumbers it.
            Dim AlvoRixIndex As DataColumn = GRIDdataSet.Tables(m_Object).Columns.Add("AlvoRix__Index", GetType(Integer))
            AlvoRixIndex.AutoIncrement = True
            AlvoRixIndex.AutoIncrementSeed = 1
            AlvoRixIndex.AutoIncrementStep = 1
            GRIDdataSet.Tables(m_Object).Columns.Add("AlvoRix__Limit", GetType(Boolean)).DefaultValue = "False"
            ' Making Id the primary key lets Merge and row lookups match records by their
            ' Salesforce Id.
            GRIDdataSet.Tables(m_Object).Columns("Id").Unique = True
            Dim paColumns(0) As DataColumn
            paColumns(0) = GRIDdataSet.Tables(m_Object).Columns("Id")
            GRIDdataSet.Tables(m_Object).PrimaryKey = paColumns

        End If

        ' For example, fields Id and Name on Account with getDataSOQL "Industry = 'x'" give
        ' "SELECT Id,Name FROM Account WHERE Industry = 'x'". WHERE is always appended, so
        ' getDataSOQL must hold a condition.
        SOQL.Append("SELECT ")
        For Each strField As String In getFields
            SOQL.Append(strField)
            SOQL.Append(",")
        Next
        SOQL.Length -= 1
        SOQL.Append(" FROM " & m_Object & " WHERE " & getDataSOQL)
        ' For leads, converted records are excluded by adding a condition to the caller's filter.
        If m_Object.ToLower.Equals("lead") Then SOQL.Append(" AND (isconverted = false)")

        dtGET.BatchSize = 1000
        dtGET.BatchSizeSpecified = True
        dtGET.IDS_InDataSet = GRIDdataSet
        If LoadAdditionalData Then dtGET.IDS_inTable = "MoreData" Else dtGET.IDS_inTable = m_Object
        dtGET.IDS_pullFields = getFields
        dtGET.IDS_SqlString = SOQL.ToString
        ' The start time is read by GridTimer to show the elapsed time.
        dtGET.IDS_startTime = Now()

        pgStatus.Stat_ResetStatus()
        pgStatus.Enabled = True
        pgStatus.Visible = True
        pgStatus.Stat_currentValue = 0
        ' A max of 100 is a placeholder until the first timer tick copies the real total count.
        pgStatus.Stat_max = 100
        pgStatus.Stat_totalTime = "Starting"
        pgStatus.Stat_Status = "Downloading " & m_Object & " records"
        pgStatus.ShowCancel()

        pgStatus.BringToFront()
        Me.Refresh()
        ' The code does not wait here; completion is detected when GridTimer sees IDS_Done.
        dtGET.SelectIntoDataSet()
        Application.DoEvents()
        GridTimer.Enabled = True
    End Sub

    Private Sub DownLoad_GridTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridTimer.Tick


        ' On cancel, the select is stopped and the flag is reset so the next download is not
        ' cancelled at once. Formatting is restored and the scenario cleared.
        If pgStatus.IsCancelled Then
            pgStatus.Enabled = False
            pgStatus.Stat_HideStatus()
            dtGET.killSelect()
            pgStatus.IsCancelled = False
            AddHandler pGrid.FormattingRow, AddressOf GridExEvents_PGridFormattingrow
            GridTimer.Enabled = False
            Scenario_ClearScenario()
            Exit Sub
        End If
        Dim ts As TimeSpan = System.DateTime.Now.Subtract(dtGET.IDS_startTime)
        pgStatus.Stat_max = dtGET.IDS_totalCount
        pgStatus.Stat_currentValue = dtGET.IDS_curCount
        ' Elapsed time is shown as hh:mm:ss; 75 seconds shows "00:01:15". TimeSpan.Hours only runs
        ' 0–23, so whole days are not shown.
        pgStatus.Stat_totalTime = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")

        If dtGET.IDS_Done = True Then
            GridTimer.Enabled = False
            ' The error is logged and shown, formatting is re-attached and the scenario cleared;
            ' the grid is not rebuilt.
            If dtGET.IDS_Error Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Downloading data", m_Object, dtGET.IDS_ErrorMsg)
                pgStatus.Visible = False
                pgStatus.SendToBack()
                MsgBox("There was an error downloading grid data.  Error message from Salesforce: " & dtGET.IDS_ErrorMsg, MsgBoxStyle.Critical)
                AddHandler pGrid.FormattingRow, AddressOf GridExEvents_PGridFormattingrow
                Scenario_ClearScenario()
                Exit Sub
            End If
            ' LoadAdditionalData, set when the button was clicked, picks merge-into-existing
            ' versus building a new display.
            If LoadAdditionalData Then
                pgStatus.Stat_Status = "Combining Data into Grid Display"
                Application.DoEvents()
                DownLoad_DownLoadDoneAdditional()
            Else
                pgStatus.Stat_Status = "Building Grid Display"
                Application.DoEvents()
                DownLoad_DownLoadDone()
            End If
            pgStatus.Visible = False
            pgStatus.SendToBack()
        End If
    End Sub


    ''' <summary>
    ''' Renames columns in newTable to the exact casing of the matching base column so that Merge
    ''' lines them up with the existing columns. The lookup by name finds a column that differs only
    ''' in case; columns with no match keep their names.
    ''' </summary>
    Private Sub DataUtil_MakeDataTablesCaseConsistant(ByRef dSet As DataSet, ByVal baseTable As String, ByVal newTable As String)
        Dim basecolumn As DataColumn
        For Each column As DataColumn In dSet.Tables(newTable).Columns
            basecolumn = dSet.Tables(baseTable).Columns(column.ColumnName)
            If IsNothing(basecolumn) = False Then
                column.ColumnName = basecolumn.ColumnName
            End If
        Next
        dSet.Tables(newTable).AcceptChanges()
    End Sub

    Private Sub DownLoad_DownLoadDoneAdditional()
        SuspendGridEvents()

        ' A constraint-free relation from the main Id to MoreData Id lets the filter find
        ' downloaded rows that already exist in the grid. These rows are deleted so the merge adds
        ' only new records. For example, if the grid has A and B and MoreData has B and C, B is
        ' dropped and C is added.
        GRIDdataSet.Relations.Add("addMoreData", GRIDdataSet.Tables(m_Object).Columns("Id"), GRIDdataSet.Tables("MoreData").Columns("Id"), False)
        Dim drs() As DataRow = GRIDdataSet.Tables("MoreData").Select("ISNULL(Parent.id,'XXX') <> 'XXX'")
        For Each drow As DataRow In drs
            drow.Delete()
        Next
        ' AcceptChanges makes the deletions final, so removed rows are not merged as deletions.
        GRIDdataSet.Tables("MoreData").AcceptChanges()
        DataUtil_MakeDataTablesCaseConsistant(GRIDdataSet, m_Object, "MoreData")
        ' Merge is called with preserveChanges True, so existing rows keep their current values.
        GRIDdataSet.Tables(m_Object).Merge(GRIDdataSet.Tables("MoreData"), True)
        ' The relation is removed before its child table, which the dataset requires for the table
        ' removal.
        GRIDdataSet.Relations.Remove("addMoreData")
        GRIDdataSet.Tables.Remove("MoreData")

        ResumeGridEvents()
        SelectionSet1.SetupTreeView()

        ExplorerBar1.Groups(1).Expanded = True
        UiButtonPostData.Visible = True
        UiButtonPostDataExit.Visible = True
        UiButtonGetMoreData.Visible = True
        UiButtonMoreFields.Visible = True
        UiButtonPostData.Enabled = True
        UiButtonPostDataExit.Enabled = True
        UiButtonGetMoreData.Enabled = True
        UiButtonMoreFields.Enabled = True

        UiButtonExportData.Visible = True
        UiButtonExportData.Enabled = True
        setDataContainerSize()
        SearchStack.Clear()
        UiUtil_setUIenabled(True)
        ' The filter is cleared so the newly added rows are visible.
        GridSearch1_ShowAllRecords()
        GridUtil_SetRowHeaderWidthFromDataSize()
        alignHelpIcons()
    End Sub

    ''' <summary>
    ''' Finishes a full download: it adds the helper columns, fills them for every row, builds or
    ''' reuses the layout, and resets the search, sort and selection controls.
    ''' </summary>
    Private Sub DownLoad_DownLoadDone()
        Dim RowsProcessed As Integer = 0
        Dim drow As DataRow
        objectCanBeDeleted = DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(m_Object).deletable
        GRIDdataSet.Tables(m_Object).Columns.Add("PG_Score", GetType(System.Int32))
        GRIDdataSet.Tables(m_Object).Columns.Add("AlvoRix__MarkForDeletion").DefaultValue = False
        GRIDdataSet.Tables(m_Object).Columns.Add("AlvoRix__SelectionSet", GetType(Short)).DefaultValue = -1
        ' DefaultValue only applies to rows added later, so rows that already exist are filled by
        ' hand. AcceptChanges then keeps these writes from counting as pending changes.
        For Each drow In GRIDdataSet.Tables(m_Object).Rows
            drow("AlvoRix__MarkForDeletion") = False
            drow("AlvoRix__SelectionSet") = -1
            drow("PG_Score") = 0
            RowsProcessed += 1
        Next
        GRIDdataSet.AcceptChanges()
        buildSheetStyles()

        ' A saved layout is adjusted to the downloaded columns; without one, a layout and columns
        ' are generated from the data.
        If IsNothing(CurrentLayout) = False Then
            GridSetup_UpdateCurrentLayoutToMatchData()
            GridSetup_SetColumnsFromCurrentLayout()
        Else
            GridSetup_BuildLayoutFromData()
            GridSetup_BuildColumnsFromLayout()
        End If

        GRIDdataSet.AcceptChanges()


        GridSearch1.sfdcObject = m_Object
        GridSearch1.getFields = getFields
        UiComboBoxGrouping.Items.Clear()
        For Each strField As String In getFields
            UiComboBoxGrouping.Items.Add(strField)
        Next

        ExplorerBar1.Groups(2).Expanded = True
        UiButtonPostData.Visible = True
        UiButtonPostDataExit.Visible = True
        UiButtonGetMoreData.Visible = True
        UiButtonMoreFields.Visible = True
        UiButtonPostData.Enabled = True
        UiButtonPostDataExit.Enabled = True
        UiButtonGetMoreData.Enabled = True
        UiButtonMoreFields.Enabled = True

        UiButtonExportData.Visible = True
        UiButtonExportData.Enabled = True
        setDataContainerSize()
        SearchStack.Clear()
        UiUtil_setUIenabled(True)

        SelectionSet1.SetupTreeView()
        JunkFilterUI1.PopulateJunkSelectionSets()
        GridUtil_SetRowHeaderWidthFromDataSize()
        SortOrder1.getFields = getFields
        SortOrder1.sortedFields = CurrentLayout.SortOrder
        SortOrder1.sortedOrders = CurrentLayout.CurrentSortAscending
        ' The sheet is sorted only when the layout carries a sort order.
        If IsNothing(CurrentLayout.SortOrder) = False Then SortSheet(CurrentLayout.SortOrder, CurrentLayout.CurrentSortAscending)

        AddHandler pGrid.FormattingRow, AddressOf GridExEvents_PGridFormattingrow
        JunkFilterUI1.CurrentObject = m_Object
        m_URLNames = Nothing

        ' The lookup helper is rebuilt for the current object and field list.
        ExtraFieldLookups = New FieldLookups(m_Object, getFields)

        LimitFoundRowsUsed = False
        SearchStack.Clear()
        GridSearch1.SearchStack = SearchStack
        SelectionSetFoundRowsUsed = False
        UpdateStatusDisplay()
        ' From now on the Get Data button warns about unsaved changes before reloading.
        DataLoaded = True
        alignHelpIcons()
        setExplorerBarGroupsOpenClose()
    End Sub

    Private Sub GridUtil_SetRowHeaderWidthFromDataSize()
        pGrid.RootTable.RowHeaderWidth = GridUtil_GetRowWidth()
    End Sub

    ''' <summary>
    ''' Picks a row-header width from the row-count tier, scaled by the font ratio rounded to an
    ''' Integer. For example, 25,000 rows at the original font size give 80. A 13.5pt font over 9pt
    ''' gives a ratio of 1.5, which rounds to 2, so the width is 160. Any exception falls back to
    ''' 70.
    ''' </summary>
    Private Function GridUtil_GetRowWidth() As Integer
        Dim returnval As Integer
        Try
            Dim fontSizeFactor As Integer = pGrid.Font.SizeInPoints / originalGridFontSize
            Dim rowCount As Integer = GRIDdataSet.Tables(m_Object).Rows.Count
            If rowCount < 10000 Then
                returnval = 70 * fontSizeFactor
            ElseIf rowCount < 100000 Then
                returnval = 80 * fontSizeFactor
            ElseIf rowCount < 1000000 Then
                returnval = 90 * fontSizeFactor
            Else
                returnval = 100 * fontSizeFactor
            End If
        Catch ex As Exception
            returnval = 70
        End Try

        Return returnval
    End Function
#End Region

#Region "UI Utilities"
    ''' <summary>
    ''' Explorer groups are shown or hidden by key, and the zoom buttons are enabled along with
    ''' them. The help-icon flag is re-read from the global settings each time.
    ''' </summary>
    Public Sub UiUtil_setUIenabled(ByVal enabled As Boolean)

        ExplorerBar1.Groups("1").Visible = enabled
        ExplorerBar1.Groups("8").Visible = enabled
        ExplorerBar1.Groups("32").Visible = enabled
        ExplorerBar1.Groups("64").Visible = enabled
        ExplorerBar1.Groups("128").Visible = enabled
        ExplorerBar1.Groups("256").Visible = enabled

        UiButtonZoom1.Enabled = enabled
        UiButtonZoomFit.Enabled = enabled
        UiButtonZoomIn.Enabled = enabled
        UiButtonZoomOut.Enabled = enabled
        UiButtonZoomSelection.Enabled = enabled

        ShowHelpIcons = DTGlobalPrims.ShowHelpIcons

    End Sub

#End Region

#Region "Show More Fields"

    ''' <summary>
    ''' Returns the DataMember of every visible column except the calculated PG_Score column, in
    ''' grid order. It returns Nothing when no column qualifies.
    ''' </summary>
    Private Function ShowMoreFields_GetVisibleFields() As String()
        Dim CheckFields() As String = Nothing
        Dim idx As Integer = 0
        For Each col As Janus.Windows.GridEX.GridEXColumn In pGrid.CurrentTable.Columns
            If Not col.DataMember.ToLower.Equals("pg_score") AndAlso col.Visible Then          'do this because PG_Score is a calculated field and is excluded, but the column is visible
                ReDim Preserve CheckFields(idx)
                CheckFields(idx) = col.DataMember
                idx += 1
            End If
        Next
        Return CheckFields
    End Function

    ''' <summary>
    ''' Visible columns pre-check the dialog. Checked fields already in getFields are only made
    ''' visible; the rest are downloaded as new columns for the rows already loaded.
    ''' </summary>
    Private Sub UiButtonMoreFields_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonMoreFields.Click


        MoreFieldDialog.DownloadObject = m_Object
        MoreFieldDialog.CheckFields = ShowMoreFields_GetVisibleFields()

        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, MoreFieldDialog, MoreFieldDialog.officeFormAdornerDT)
        MoreFieldDialog.ShowDialog()

        Dim newFields As New ArrayList
        If MoreFieldDialog.DownLoadButtonClicked Then
            For Each getField As String In MoreFieldDialog.CheckFields
                If util.InListArray(getField, getFields, False) = False Then
                    newFields.Add(getField)
                End If
            Next
            ' This runs before the count check, so hidden checked columns are shown even when
            ' nothing new is downloaded. The message appears only when neither happened.
            Dim addMoreDataRan As Boolean = GetMoreFields_MakeSureColumnVisible()
            If newFields.Count = 0 Then
                If addMoreDataRan = False Then
                    MsgBox("No new fields to download")
                End If
                Exit Sub
            End If

            Dim addFields() As String = newFields.ToArray(GetType(String))
            ' Id is appended so the retrieved rows can be keyed and merged by Id.
            If util.InListArray("Id", addFields, False) = False Then
                ReDim Preserve addFields(UBound(addFields) + 1)
                addFields(UBound(addFields)) = "Id"
            End If

            Dim addTypes(UBound(addFields)) As Integer
            For i As Integer = 0 To UBound(addFields)
                ' Dotted paths are split for the type lookup; for example, "Owner.Name" becomes
                ' ["Owner","Name"].
                addTypes(i) = sfUtility.findFieldType(m_Object, addFields(i).Split(CChar(".")))
            Next

            ' getFields already holds Id, so the arrays grow by one less than addFields. For
            ' example, 5 fields plus ["Phone","Fax","Id"] give an upper bound of 5+3−2 = 6, with
            ' Phone at 5 and Fax at 6.
            Dim idx As Integer = getFields.Length
            ReDim Preserve getFields(idx + addFields.Length - 2)
            ReDim Preserve getTypes(idx + addTypes.Length - 2)
            For i As Integer = 0 To addFields.Length - 1
                If addFields(i).ToLower.Equals("id") = False Then
                    getFields(idx) = addFields(i)
                    getTypes(idx) = addTypes(i)
                    idx += 1
                End If
            Next

            sfUtility.BuildDumpDataTable(GRIDdataSet, "MergeData", addFields, addTypes, False)
            Dim paColumns(0) As DataColumn
            paColumns(0) = GRIDdataSet.Tables("MergeData").Columns("Id")
            ' The Id primary key lets RecievedFieldData's Merge fill the new columns of the
            ' matching existing rows.
            GRIDdataSet.Tables("MergeData").PrimaryKey = paColumns
            GRIDdataSet.Tables("MergeData").AcceptChanges()
            dtRetrieve = New RetreiveIntoDataSetX
            dtRetrieve.IDS_InDataSet = GRIDdataSet
            dtRetrieve.IDS_saveTableName = "MergeData"
            dtRetrieve.IDS_inTable = m_Object
            dtRetrieve.IDS_pullFields = addFields
            ' Only Ids already in the grid are retrieved, so no new rows are requested.
            dtRetrieve.IDS_IDlist = util.Column2StringArray(GRIDdataSet, m_Object, "Id")
            dtRetrieve.IDS_AcceptDataSetChanges = False
            dtRetrieve.SelectIntoDataSet()

            pgStatus.Visible = True
            pgStatus.Stat_currentValue = 0
            pgStatus.Stat_max = 100
            pgStatus.Stat_Status = "Downloading " & m_Object & " records"
            pgStatus.ShowCancel()

            pgStatus.BringToFront()
            Me.Refresh()
            Application.DoEvents()

            RetrieveTimer.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Each tick copies progress into the status panel. Cancel shrinks the field arrays back and
    ''' drops MergeData; the done case merges the result.
    ''' </summary>
    Private Sub RetrieveTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RetrieveTimer.Tick
        Dim ts As TimeSpan = System.DateTime.Now.Subtract(dtRetrieve.IDS_startTime)
        pgStatus.Stat_max = dtRetrieve.IDS_totalCount
        pgStatus.Stat_currentValue = dtRetrieve.IDS_curCount
        pgStatus.Stat_totalTime = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")

        If pgStatus.IsCancelled Then
            RetrieveTimer.Enabled = False
            pgStatus.Stat_HideStatus()
            dtRetrieve.killSelect()
            pgStatus.IsCancelled = False
            Dim mergeCols As Integer = GRIDdataSet.Tables("MergeData").Columns.Count
            ' MergeData holds the new fields plus Id, so this removes exactly the appended
            ' entries. For example, 7 entries and 3 merge columns give ReDim(4), which leaves the
            ' original 5.
            ReDim Preserve getFields(getFields.Length - mergeCols)
            ReDim Preserve getTypes(getTypes.Length - mergeCols)
            GRIDdataSet.Tables.Remove("MergeData")
            Exit Sub
        End If


        If dtRetrieve.IDS_Done = True Then
            RetrieveTimer.Enabled = False
            pgStatus.Stat_Status = "Combining Data into Grid Display"
            Application.DoEvents()
            RecievedFieldData()
            pgStatus.Visible = False
            pgStatus.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Adds each downloaded non-Id column to the main table with its type, so the keyed Merge fills
    ''' them into existing rows. It then appends the layout, shares the field list and refreshes
    ''' CurrentLayout. Binding is resumed before events.
    ''' </summary>
    Private Sub RecievedFieldData()
        Dim newFields() As String = Nothing
        Dim idx As Integer = 0

        SuspendGridEvents()
        SuspendGridExBinding()
        m_URLNames = Nothing

        For Each dcol As DataColumn In GRIDdataSet.Tables("MergeData").Columns
            If dcol.ColumnName.ToLower.Equals("id") = False Then
                ReDim Preserve newFields(idx)
                newFields(idx) = dcol.ColumnName
                GRIDdataSet.Tables(m_Object).Columns.Add(dcol.ColumnName, dcol.DataType)
                idx += 1
            End If
        Next
        GRIDdataSet.Tables(m_Object).Merge(GRIDdataSet.Tables("MergeData"))
        GRIDdataSet.Tables.Remove("MergeData")

        GridSetup_AppendLayoutFromData()

        GridSearch1.getFields = getFields
        SortOrder1.getFields = getFields


        CurrentLayout = GridSetup_GetCurrentLayout

        ResumeGridExBinding()
        ResumeGridEvents()

        pGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Makes visible every grid column named in the dialog's checked fields. It returns True if at
    ''' least one matched, and False for Nothing or no matches.
    ''' </summary>
    Private Function GetMoreFields_MakeSureColumnVisible() As Boolean
        Dim returnVal As Boolean = False
        If IsNothing(MoreFieldDialog.CheckFields) Then Return returnVal

        Dim GEXColumn As Janus.Windows.GridEX.GridEXColumn
        For Each fldname As String In MoreFieldDialog.CheckFields
            GEXColumn = pGrid.CurrentTable.Columns(fldname)
            If IsNothing(GEXColumn) = False Then
                GEXColumn.Visible = True
                returnVal = True
            End If
        Next
        Return returnVal
    End Function
#End Region

#Region "Refresh Rows"
    ''' <summary>
    ''' Wraps a single Id as a one-element list for ReloadRows.
    ''' </summary>
    Private Sub ReloadRow(ByVal sfdcID As String)
        Dim idList(0) As String
        idList(0) = sfdcID
        ReloadRows(idList)
    End Sub

    ''' <summary>
    ''' Re-reads the given Ids with the current field list into the main table, set to run without a
    ''' separate thread.
    ''' </summary>
    Private Sub ReloadRows(ByVal IDList As String())
        RetreiveDataIntoDataSet = New sForceDT.RetreiveIntoDataSetX_UpdateTableByID
        RetreiveDataIntoDataSet.IDS_IDlist = IDList
        RetreiveDataIntoDataSet.IDS_InDataSet = GRIDdataSet
        RetreiveDataIntoDataSet.IDS_inTable = m_Object
        RetreiveDataIntoDataSet.IDS_pullFields = getFields
        RetreiveDataIntoDataSet.IDS_NotThreaded = True
        RetreiveDataIntoDataSet.SelectIntoDataSet()
    End Sub
#End Region

#Region "Update Salesforce"
    Private Sub PostData_UiButtonPostData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonPostData.Click
        ' Posting proceeds only when the assignment-rule check returns False. The exit button
        ' differs only in passing True as the second argument.
        If util.AssignmentRuleWarningStop("PowerGrid", m_Object, False) = False Then PostData_PostData(False, False)

    End Sub

    Private Sub PostData_UiButtonPostDataExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonPostDataExit.Click
        If util.AssignmentRuleWarningStop("PowerGrid", m_Object, False) = False Then PostData_PostData(False, True)

    End Sub


#End Region

End Class
