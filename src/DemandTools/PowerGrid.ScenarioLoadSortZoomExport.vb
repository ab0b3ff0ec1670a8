' Handles the grid control's toolbar and side-panel actions: loading a saved scenario file,
' sorting, zooming, limiting rows by selection set, remembering which side-panel groups are open,
' and exporting the grid. Loading a scenario reads saved criteria from disk and uses them to fill
' in a download dialog. If the user confirms, the chosen query, fields, types and layout are
' copied into the control's fields before the data is fetched. Sorting, zoom and selection-set
' filters all act on the shared pGrid and its bound GRIDdataView, and GRIDdataSet.Tables(m_Object)
' is the row source. Selection-set edits put Unchanged rows back to Unchanged, so those rows do
' not look like pending edits.
Option Infer On

Imports Janus.Windows.GridEX
Imports Janus.Windows.EditControls
Imports RallaRex
Imports salesforce
Imports System.Text.RegularExpressions
Imports Janus.Windows.ExplorerBar
Imports CRMfusionDataLoader
Imports DemandTools.DTdataStore
Imports EvbeNia
Imports CommonControls

Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl



#Region "   Power GRID Scenario"
    Private Sub Scenario_UiButtonLoadScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadScenario.Click
        ' Passing True forces the grid in front of the browser panel, so the loaded data is
        ' visible whatever state the toggle was in.
        TogglePowerGridToday(True)
        Dim PowerGridCriteria As New PowerGRID_Scenario
        Dim dtdatastore As New DTdataStore
        Dim deserializedObject As Object = Nothing
        ' Checks for unsaved edits only when data is already loaded. The user must answer Yes to
        ' discard them; any other answer leaves the current data untouched.
        If DataLoaded Then
            Dim changes As cellChangeDictionary
            changes = PostData_findChangedData(False)
            If changes.changeRowCount + changes.deleteRowCount > 0 Then
                If MsgBox("There are " & changes.changeRowCount & " modified rows that have not been saved " & "and " & changes.deleteRowCount & " rows marked for deletion.  Continue?", MsgBoxStyle.YesNo, "Unsaved Changes") <> Microsoft.VisualBasic.MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If
        End If
        Try
            LoadScenario.DefaultExt = "PGxml"
            LoadScenario.Filter = "Power GRID Scenarios|*.PGxml"
            If LoadScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The old sort is reset and LoadAdditionalData is cleared before the new file is
                ' read, so settings from the previous data set do not carry over.
                SortOrder1.Reset()
                LoadAdditionalData = False
                ' The file is read into deserializedObject as a PowerGRID_Scenario and then cast.
                ' A malformed file throws here and ends up in the catch block's message box.
                dtdatastore.DeSerializeFromFile(LoadScenario.FileName, deserializedObject, PowerGridCriteria.GetType())
                PowerGridCriteria = DirectCast(deserializedObject, DTdataStore.PowerGRID_Scenario)
                ' The saved object name must map to True in the global object dictionary, or
                ' loading stops before any dialog opens.
                If Not DTGlobalMetaData.SalesforceObjectDictionary(PowerGridCriteria.sfdcObject) Then
                    MsgBox("Invalid Object.  The object " & PowerGridCriteria.sfdcObject & " does not exist in this instance", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

                ' The download dialog is filled in from the scenario: object, where-clause data
                ' set, expert mode, selected fields and layout. The user can still change any of
                ' them before downloading.
                Dim DownLoader As New DownloadData
                util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, DownLoader, DownLoader.officeFormAdornerDT)
                DownLoader.DownloadObject = PowerGridCriteria.sfdcObject
                DownLoader.wc3.wc_Object = PowerGridCriteria.sfdcObject
                DownLoader.wc3.wc_WhereDataSet = PowerGridCriteria.WhereDataSet
                DownLoader.wc3.wc_LoadWhere(PowerGridCriteria.WhereExpertMode)
                DownLoader.FieldSelection1.FieldObject = PowerGridCriteria.sfdcObject
                DownLoader.FieldSelection1.SetFieldSelectData(PowerGridCriteria.FieldsToShow)
                DownLoader.CurrentLayout = PowerGridCriteria.Layout
                DownLoader.ShowDialog()


                If DownLoader.DownLoadButtonClicked Then
                    ' A query string of six characters or fewer counts as no criteria. The load
                    ' stops, and none of the control's fields have been changed yet.
                    If DownLoader.wc3.wc_SOQL.Length <= 6 Then
                        MsgBox("You must select a download criteria", MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                    If DownLoader.FieldSelection1.FieldSelectFields.Length <= 0 Then
                        MsgBox("You must select at least one field to download", MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                    ' Values are copied from the dialog, not from the scenario, so any edits the
                    ' user made in the dialog are the ones that get used.
                    getDataSOQL = DownLoader.wc3.wc_SOQL
                    getFields = DownLoader.FieldSelection1.FieldSelectFieldsByOrder
                    getTypes = DownLoader.FieldSelection1.FieldSelectTypesByOrder
                    m_Object = DownLoader.DownloadObject
                    getWhereDS = DownLoader.wc3.wc_WhereDataSet
                    getWhereExpertMode = DownLoader.wc3.wc_ExpertMode
                    getFieldDataSet = DownLoader.FieldSelection1.FieldSelectDataSet
                    pGrid.Enabled = True

                    LoadTransforms()

                    ' The data-action buttons are hidden before DownLoad_GetData runs.
                    UiButtonGetMoreData.Visible = False
                    UiButtonMoreFields.Visible = False
                    UiButtonPostData.Visible = False
                    UiButtonPostDataExit.Visible = False
                    UiButtonExportData.Visible = False

                    CurrentLayout = DownLoader.CurrentLayout
                    DownLoad_GetData()
                    ' The scenario path is saved only after the download has been started. A
                    ' cancelled dialog leaves m_CurrentScenarioFile unchanged.
                    m_CurrentScenarioFile = LoadScenario.FileName

                End If

            End If
            ' This runs whether or not the file dialog was confirmed, but not when an earlier Exit
            ' Sub or an exception left the method.
            hst_snMain.ShowFormTxt()

        Catch ex As Exception
            MsgBox("Error loading scenario: " & ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    Private Sub Scenario_UiButtonClearScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClearScenario.Click
        ' Brings the grid to the front before the scenario is cleared, just as loading does.
        TogglePowerGridToday(True)
        Scenario_ClearScenario()
    End Sub

#End Region


#Region "   Sort"

    Private Sub SortOrder1_Sort() Handles SortOrder1.Sort
        ' The sort control's fields and direction flags are parallel arrays. The entry at each
        ' index gives a field name and whether that field sorts ascending.
        Dim SortFields() As String = SortOrder1.sortedFields
        Dim SortOrders() As Boolean = SortOrder1.sortedOrders
        SortSheet(SortFields, SortOrders)
    End Sub

    ''' <summary>
    ''' Takes a removed field out of the active sort and re-sorts. For example, fields {Name, City}
    ''' with orders {True, False} become {Name} and {True} once City is removed. A field that is not
    ''' in the sort is ignored.
    ''' </summary>
    Private Sub SortOrder1_CleanSortFields(ByVal fieldRemoved As String)
        If Not IsNothing(SortOrder1.sortedFields) Then
            Dim emptyTest As Integer
            emptyTest = Array.IndexOf(Of String)(SortOrder1.sortedFields, fieldRemoved)
            If emptyTest >= 0 Then
                ' The same index is removed from both arrays, so fields and orders stay aligned.
                Dim newSortFields() As String = DirectCast(util.RemoveIndexFromArray(SortOrder1.sortedFields, emptyTest, GetType(String)), String())
                Dim newSortOrders() As Boolean = DirectCast(util.RemoveIndexFromArray(SortOrder1.sortedOrders, emptyTest, GetType(Boolean)), Boolean())

                SortOrder1.sortedFields = newSortFields
                ' When the last sort field is removed, everything is set to Nothing, and SortSheet
                ' then clears the grid's sort keys.
                If newSortOrders.Length.Equals(0) Then
                    SortOrder1.sortedFields = Nothing
                    CurrentSortOrder = Nothing
                    CurrentSortAscending = Nothing
                Else
                    CurrentSortOrder = newSortFields
                    CurrentSortAscending = newSortOrders
                End If
                SortOrder1.sortedOrders = newSortOrders
                SortSheet(CurrentSortOrder, CurrentSortAscending)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorting always uses AlvoRix__Index as the only grid sort key. The chosen fields are kept
    ''' in CurrentSortOrder and CurrentSortAscending, which are set before
    ''' ReOrderAlvorixIndexColumn runs. Passing Nothing for the fields clears the sort.
    ''' </summary>
    Private Sub SortSheet(ByVal sortFields() As String, ByVal sortAscDesc() As Boolean)
        ' The top visible row is saved here and put back at the end, so re-sorting does not scroll
        ' the grid.
        Dim CurrTopRecord As Integer = pGrid.FirstRow
        pGrid.Row = -3
        If Not IsNothing(sortFields) Then
            If IsNothing(sortAscDesc) Then
                ' Missing directions default to ascending. Three fields get a three-element array
                ' of True.
                ReDim sortAscDesc(UBound(sortFields))
                Dim AA As Integer
                For AA = 0 To UBound(sortAscDesc)
                    sortAscDesc(AA) = True
                Next
            End If
            pGrid.RootTable.SortKeys.Clear()
            pGrid.RootTable.SortKeys.Add("AlvoRix__Index")
            CurrentSortOrder = sortFields
            CurrentSortAscending = sortAscDesc

        Else
            pGrid.RootTable.SortKeys.Clear()
            CurrentSortOrder = Nothing
            CurrentSortAscending = Nothing
        End If
        ' Runs in both branches, so the index column is rebuilt from whichever sort state was just
        ' stored.
        ReOrderAlvorixIndexColumn(True)
        pGrid.FirstRow = CurrTopRecord

    End Sub

    Private Sub SortOrder1_ClearSort() Handles SortOrder1.ClearSort

        ' Does the same as SortSheet(Nothing, Nothing), but leaves the grid's scroll position
        ' alone.
        pGrid.RootTable.SortKeys.Clear()
        CurrentSortOrder = Nothing
        CurrentSortAscending = Nothing
        ReOrderAlvorixIndexColumn(True)
    End Sub

#End Region
#Region "  Grouping"


#Region "  Grouping"

    Private Sub ResetGrouping()
        MsgBox("ResetGrouping")

    End Sub

    ''' <summary>Handles the Click event of the UiButtonClearGrouping control.</summary>
    Private Sub UiButtonClearGrouping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClearGrouping.Click
        ResetGrouping()

    End Sub

    ''' <summary>Handles the Click event of the UiButtonSetGrouping control.</summary>
    Private Sub UiButtonSetGrouping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSetGrouping.Click
        MsgBox("UiButtonSetGrouping_Click")
    End Sub

#End Region

    Private Sub LabelRecordCount_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelRecordCount.DoubleClick
    End Sub
#End Region




#Region "    Zoom"


    Private Sub Zoom_UiButtonZoomFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonZoomFit.Click
        ' Goes back to the starting font size. ColumnAutoResize then fits the columns to the grid
        ' width instead of scaling them.
        pGrid.Font = New System.Drawing.Font("Tahoma", originalGridFontSize)
        GridUtil_SetRowHeaderWidthFromDataSize()
        pGrid.ColumnAutoResize = True
    End Sub

    Private Sub UiButtonZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonZoomIn.Click
        Dim CF As Double
        ' The scale factor is the new font size divided by the old one. At 8 pt, CF = 9/8 = 1.125,
        ' so a 100-pixel column becomes 112.
        CF = (pGrid.Font.SizeInPoints + 1) / pGrid.Font.SizeInPoints
        ' Auto-resize is turned off so the grid does not override the widths set in the loop.
        pGrid.ColumnAutoResize = False
        pGrid.ColumnAutoResize = False
        pGrid.Font = New System.Drawing.Font("Tahoma", pGrid.Font.SizeInPoints + 1)

        Dim col As GridEXColumn
        For Each col In pGrid.CurrentTable.Columns
            Dim newwidth As Integer
            newwidth = CInt(col.Width * CF)
            col.Width = newwidth
        Next col
        ' new row height stuff does not work when set in XML - must be set after font set
        GridUtil_SetRowHeaderWidthFromDataSize()
        Exit Sub
    End Sub

    Private Sub Zoom_UiButtonZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonZoomOut.Click
        Dim CF As Double
        ' At 8 pt, CF = 7/8 = 0.875, so a 100-pixel column becomes CInt(87.5) = 88 under banker's
        ' rounding.
        CF = (pGrid.Font.SizeInPoints - 1) / pGrid.Font.SizeInPoints
        pGrid.ColumnAutoResize = False
        ' Stops shrinking below 2 pt. At that size the button does nothing.
        If pGrid.Font.SizeInPoints >= 3 Then
            pGrid.ColumnAutoResize = False
            pGrid.Font = New System.Drawing.Font("Tahoma", pGrid.Font.SizeInPoints - 1)
            Dim col As GridEXColumn
            For Each col In pGrid.CurrentTable.Columns
                Dim newwidth As Integer
                newwidth = CInt(col.Width * CF)
                col.Width = newwidth
            Next col

            ' new row height stuff does not work when set in XML - must be set after font set
            GridUtil_SetRowHeaderWidthFromDataSize()

        Else
            Exit Sub
        End If
    End Sub

    Private Sub Zoom_UiButtonZoomSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonZoomSelection.Click
        Dim CellWidthTotal As Double = 0
        Dim CF As Double
        Dim newFieldTextSize As Single

        pGrid.ColumnAutoResize = False

        ' Zooms so the first selected row's selected cells fill about three quarters of the
        ' visible grid width.
        If Not IsNothing(pGrid.SelectedItems) Then
            ' Ends the zoom when no cells are selected. Auto-resize has already been turned off at
            ' this point.
            If pGrid.SelectedCells.Count = 0 Then
                Exit Sub
            End If

            Dim selectedCell As GridEXCell
            For Each selectedCell In pGrid.SelectedItems.Item(0).SelectedCells
                CellWidthTotal += selectedCell.Column.Width
            Next
            ' Example: grid 1000 wide, scrollbar 17, selected cells 400 wide gives CF = 983/400 ×
            ' 0.75 ≈ 1.84. An 8 pt font then becomes about 14.7 pt.
            CF = ((pGrid.Width - pGrid.ScrollBarWidth) / CellWidthTotal) * 0.75
            newFieldTextSize = CSng(pGrid.Font.SizeInPoints * CF)
            ' The font never drops below 3 pt. CF is recalculated so column widths scale by the
            ' same ratio as the clamped font.
            If newFieldTextSize < 3 Then
                newFieldTextSize = 3
                CF = 3 / pGrid.Font.SizeInPoints
            End If
            pGrid.ColumnAutoResize = False
            pGrid.Font = New System.Drawing.Font("Tahoma", newFieldTextSize)
            Dim col As GridEXColumn
            For Each col In pGrid.CurrentTable.Columns
                Dim newwidth As Integer
                newwidth = CInt(col.Width * CF)
                col.Width = newwidth
            Next col
            ' new row height stuff does not work when set in XML - must be set after font set
            GridUtil_SetRowHeaderWidthFromDataSize()
            ' Scrolls so the first selected cell's column is at the left edge, and makes its row
            ' the top visible row.
            pGrid.HorizontalScrollPosition = Zoom_GetGridScrollFromCell(pGrid.SelectedItems(0).SelectedCells(0).Column.Position)
            pGrid.FirstRow = pGrid.SelectedItems(0).GetRow().Position

        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Converts a column position into a horizontal scroll offset by adding up the widths of the
    ''' visible columns before it. Hidden columns take no space. For example, widths 100, hidden 50
    ''' and 80 before position 3 give 180.
    ''' </summary>
    Private Function Zoom_GetGridScrollFromCell(ByVal cellPosition As Integer) As Integer
        Dim columnPosition As Integer = 0
        Dim col As GridEXColumn
        For ColIndex As Integer = 0 To cellPosition - 1
            col = pGrid.CurrentTable.Columns(ColIndex)
            If col.Visible Then
                columnPosition += col.Width
            End If
        Next
        Return columnPosition
    End Function

    Private Sub Zoom_UiButtonZoom1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonZoom1.Click

        ' Goes back to the starting font size and gives every column the same defaultWidth,
        ' instead of scaling each column.
        pGrid.ColumnAutoResize = False

        pGrid.Font = New System.Drawing.Font("Tahoma", originalGridFontSize)
        Dim col As GridEXColumn
        For Each col In pGrid.CurrentTable.Columns
            col.Width = defaultWidth
        Next col
        pGrid.HorizontalScrollPosition = 0
    End Sub

#End Region
#Region "  Data Preview Actions"

    ''' <summary>
    ''' Checked sets {1,3} give the filter "AlvoRix__SelectionSet IN (1,3)". Search results are
    ''' cleared first because the new row filter replaces them. SelectionSetFoundRowsUsed is True
    ''' only when the view shows fewer rows than the table holds.
    ''' </summary>
    Private Sub SelectionSet1_LimitRecords() Handles SelectionSet1.LimitRecords

        ' With no selection sets checked, nothing is filtered, but the status display is still
        ' refreshed.
        If Not IsNothing(SelectionSet1.Selected) Then
            SelectionSetFoundRowsUsed = False
            LimitFoundRowsUsed = False
            ' Clearing the stack and handing it to GridSearch1 keeps the search control's state in
            ' line with the new filter.
            SearchStack.Clear()

            GridSearch1.SearchStack = SearchStack
            Dim Limstr As String = "("
            Dim LimNum As Integer
            For Each LimNum In SelectionSet1.Selected
                Limstr += LimNum.ToString & ","
            Next
            ' Removes the trailing comma left by the loop.
            Limstr = Limstr.Substring(0, Limstr.Length - 1)
            Limstr += ")"

            ' Binding is suspended while the RowFilter and RowStateFilter change, so the grid
            ' reloads once rather than once per property.
            SuspendGridExBinding()
            GRIDdataView.RowFilter = "AlvoRix__SelectionSet IN " & Limstr
            ' CurrentRows leaves out rows that have been deleted but not yet posted, so they do
            ' not reappear under the filter.
            GRIDdataView.RowStateFilter = DataViewRowState.CurrentRows
            ResumeGridExBinding()
            SelectionSetFoundRowsUsed = GRIDdataView.Count < GRIDdataSet.Tables(m_Object).Rows.Count
            ' Jumps to the top only when the filter left at least one row.
            If pGrid.RowCount > 0 Then
                pGrid.FirstRow = 0
            End If
        End If
        UpdateStatusDisplay()

    End Sub


    ''' <summary>
    ''' The trailing -1 keeps the IN list valid when nothing is unselected, and it also brings in
    ''' rows whose selection set was cleared to -1. Unselected sets {2,5} give the filter
    ''' "AlvoRix__SelectionSet IN (2,5,-1)".
    ''' </summary>
    Private Sub SelectionSet1_LimitRecordsUnChecked() Handles SelectionSet1.LimitRecordsUnChecked

        If Not IsNothing(SelectionSet1.UnSelected) Then


            SelectionSetFoundRowsUsed = False
            LimitFoundRowsUsed = False
            SearchStack.Clear()

            GridSearch1.SearchStack = SearchStack

            Dim LimUnstr As String = "("
            Dim LimNum As Integer
            For Each LimNum In SelectionSet1.UnSelected
                LimUnstr += LimNum.ToString & ","
            Next
            ' Unlike the checked-set filter, the list always ends with -1 and has no trailing
            ' comma to remove.
            LimUnstr += "-1"
            LimUnstr += ")"

            SuspendGridExBinding()
            GRIDdataView.RowFilter = "AlvoRix__SelectionSet IN " & LimUnstr
            GRIDdataView.RowStateFilter = DataViewRowState.CurrentRows
            ResumeGridExBinding()
            SelectionSetFoundRowsUsed = GRIDdataView.Count < GRIDdataSet.Tables(m_Object).Rows.Count
            If pGrid.RowCount > 0 Then
                pGrid.FirstRow = 0
            End If
        End If
        UpdateStatusDisplay()

    End Sub


    Private Sub SelectionSet1_NameChanged() Handles SelectionSet1.NameChanged
        ' Selection set names are also shown in the junk filter UI, so its list is rebuilt after a
        ' rename.
        JunkFilterUI1.PopulateJunkSelectionSets()
    End Sub


    Private Sub SelectionSet1_ShowAll() Handles SelectionSet1.ShowAll
        ' The flag is reset before showing all records, because the view will no longer be
        ' limited.
        SelectionSetFoundRowsUsed = False
        GridSearch1_ShowAllRecords()
    End Sub

    'clear the selected set
    Private Sub SelectionSet1_ClearChecked() Handles SelectionSet1.ClearChecked
        If Not IsNothing(SelectionSet1.Selected) Then
            ' Grid events are suspended while rows are rewritten, so each changed cell does not
            ' raise an event.
            SuspendGridEvents()

            Dim Clnum As String = "("
            Dim LimNum As Integer
            For Each LimNum In SelectionSet1.Selected
                Clnum += LimNum.ToString & ","
            Next
            Clnum = Clnum.Substring(0, Clnum.Length - 1)
            Clnum += ")"

            ' Only rows in the checked sets are reset to -1, which means they belong to no set.
            For Each row As System.Data.DataRow In GRIDdataSet.Tables(m_Object).Select("AlvoRix__SelectionSet IN " & Clnum)
                Dim stateBefore As DataRowState = row.RowState
                row("AlvoRix__SelectionSet") = -1
                ' AcceptChanges is called only for rows that were Unchanged before. Rows with real
                ' user edits keep their Modified or Added state, so those edits are not lost from
                ' the pending changes.
                If stateBefore = DataRowState.Unchanged Then row.AcceptChanges()
            Next

            ResumeGridEvents()
            ' The grid is refreshed after events resume, because the values changed while events
            ' were off.
            pGrid.Refresh()
            UpdateStatusDisplay()

        End If

    End Sub

    'clear all records 
    Private Sub SelectionSet1_ClearAll() Handles SelectionSet1.ClearAll
        ' The current row is saved and the cursor is moved to row 0 while every row is rewritten.
        ' The saved position is restored afterwards.
        Dim HoldPosnr As Integer = 0

        If pGrid.RowCount > 0 Then
            HoldPosnr = pGrid.Row
            pGrid.Row = 0
        End If

        SuspendGridExBinding()
        ' Every row in the table is reset to -1, including rows the current filter hides. Rows
        ' that were Unchanged are made Unchanged again.
        For Each row As System.Data.DataRow In GRIDdataSet.Tables(m_Object).Rows
            Dim stateBefore As DataRowState = row.RowState
            row("AlvoRix__SelectionSet") = -1
            If stateBefore = DataRowState.Unchanged Then row.AcceptChanges()
        Next
        ResumeGridExBinding()
        pGrid.Refresh()

        ' Any selection-set filter is removed, because no row belongs to a set any more.
        GridSearch1_ShowAllRecords()
        UpdateStatusDisplay()
        If pGrid.RowCount > 0 Then
            pGrid.Row = HoldPosnr
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Sets each side-panel group's open state from a saved bit mask, where a group is open when
    ''' its numeric key's bits are set in PowerGridMenuBitCode.
    ''' </summary>
    Private Sub setExplorerBarGroupsOpenClose()

        Dim Themegroup As Janus.Windows.ExplorerBar.ExplorerBarGroup
        ' The expand/collapse handler is detached while groups are set from the mask. Otherwise
        ' each change would write the mask back to settings while it is still being read.
        RemoveHandler ExplorerBar1.GroupCollapsed, AddressOf ExplorerBar1_GroupClosedExpanded
        RemoveHandler ExplorerBar1.GroupExpanded, AddressOf ExplorerBar1_GroupClosedExpanded
        For Each Themegroup In ExplorerBar1.Groups

            ' Example: mask 5 opens groups with keys 1 and 4 and closes the group with key 2.
            If (CInt(Themegroup.Key) And DTGlobalPrims.PowerGridMenuBitCode) > 0 Then
                Themegroup.Expanded = True
            Else
                Themegroup.Expanded = False
            End If
        Next
        AddHandler ExplorerBar1.GroupCollapsed, AddressOf ExplorerBar1_GroupClosedExpanded
        AddHandler ExplorerBar1.GroupExpanded, AddressOf ExplorerBar1_GroupClosedExpanded
        ExplorerBar1.VerticalScrollPosition = 0
        Me.ExplorerBar1.Refresh()
        alignHelpIcons()
    End Sub


    Private Sub ExplorerBar1_GroupClosedExpanded(sender As Object, e As GroupEventArgs) Handles ExplorerBar1.GroupCollapsed, ExplorerBar1.GroupExpanded
        ' Keeps PowerGridMenuBitCode in step with what the user opens and closes, and saves it
        ' after each change.
        Dim ThemeKey As Integer = CInt(e.Group.Key)
        If e.Group.Expanded Then
            ' The key is added only when its bits are clear and subtracted only when they are set.
            ' With mask 5, expanding key 2 gives 7, and collapsing key 4 then gives 3.
            If (ThemeKey And DTGlobalPrims.PowerGridMenuBitCode) = 0 Then
                DTGlobalPrims.PowerGridMenuBitCode += ThemeKey
                SaveSetting("DemandTools", "Globals", "PowerGridMenuBitCode", DTGlobalPrims.PowerGridMenuBitCode.ToString)
            End If
        Else
            If (ThemeKey And DTGlobalPrims.PowerGridMenuBitCode) > 0 Then
                DTGlobalPrims.PowerGridMenuBitCode -= ThemeKey
                SaveSetting("DemandTools", "Globals", "PowerGridMenuBitCode", DTGlobalPrims.PowerGridMenuBitCode.ToString)
            End If
        End If
        alignHelpIcons()
    End Sub


#Region " Save Grid Data"
    Private Sub UiButtonExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonExportData.Click
        Dim ChooseSaveGridFormat As New SaveGridChoice
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, ChooseSaveGridFormat, ChooseSaveGridFormat.officeFormAdornerDT)
        ChooseSaveGridFormat.ShowDialog()
        ' The user picks formatted or plain output in the choice dialog. If that dialog is
        ' cancelled, nothing is exported.
        If ChooseSaveGridFormat.Cancel Then
        Else
            Try
                If ChooseSaveGridFormat.FormattedOutput Then

                    SaveGrid.DefaultExt = "xls"
                    SaveGrid.Filter = "Excel files|*.xls"
                    If SaveGrid.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        ' Formatted output uses the grid exporter on pGrid itself. The file
                        ' includes headers, format styles, child tables and collapsed rows, so it
                        ' matches what the grid shows.
                        Dim GEXE As New Janus.Windows.GridEX.Export.GridEXExporter()
                        GEXE.IncludeChildTables = True
                        GEXE.IncludeHeaders = True
                        GEXE.IncludeFormatStyle = True
                        GEXE.IncludeCollapsedRows = True
                        GEXE.GridEX = pGrid
                        Using s As New System.IO.FileStream(SaveGrid.FileName, System.IO.FileMode.Create)
                            GEXE.Export(s)
                        End Using
                        ' Spaces in the saved path are replaced with "~" in the message text.
                        util.DMsgBox("Export data file has been save as:  file://" & SaveGrid.FileName.Replace(" ", "~"), "Export Grid Data")
                    End If
                Else
                    'output unformatted text
                    Dim DTEcsv As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
                    DTEcsv.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension
                    DTEcsv.ShowFileDialog()
                    If DTEcsv.Cancel Then
                        Exit Sub
                    Else
                        If DTEcsv.FileName.Length = 0 Then
                            MsgBox("You must provide a file name", MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If

                        DTEcsv.dataTable = GRIDdataSet.Tables(m_Object)
                        ' Columns are written in the current grid layout's field order, not the
                        ' table's column order.
                        DTEcsv.XlsGridOrder = GridSetup_GetCurrentLayout.AllFieldsInOrder
                        DTEcsv.saveData()
                        If DTEcsv.exportError Then

                            MsgBox("File not saved", MsgBoxStyle.OkOnly)
                        Else

                            util.DMsgBox("Export data file has been save as: " & "file://" & DTEcsv.FileName.Replace(" ", "~"), "Export Grid Data")
                        End If

                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                ' The outer message is combined with any inner exception message, so failures
                ' inside the exporter are also reported.
                Dim BuildErrorString As String = ex.Message
                If Not IsNothing(ex.InnerException) Then BuildErrorString += ": " & ex.InnerException.Message
                MsgBox(BuildErrorString, MsgBoxStyle.OkOnly)

            End Try

        End If
    End Sub


#End Region


    Private Sub TogglePowerGridToday(Optional ByVal forceShowUI As Boolean = False)
        ' Each call flips the panel state. When forceShowUI is True, the state is then set to
        ' False, so the grid is always brought to the front.
        PowerGridTodayVisible = Not PowerGridTodayVisible
        If forceShowUI Then PowerGridTodayVisible = False

        If PowerGridTodayVisible Then
            PowerGridTodayWebBrowser.BringToFront()

            ' Slashes are trimmed from both ends of the configured address before the query string
            ' is added.
            Dim depTarg As String = DTGlobalPrims.TodayScreenURL.Trim(New Char() {"/"c})
            depTarg = String.Concat(depTarg, "?OrgId=", DTGlobalUserVars.OrganizationID, "&UserId=", DTGlobalUserVars.CurrentUserID, _
                                     "&ValidTo=", DTGlobalUserVars.ValidTo.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture), "&ValidFrom=", DTGlobalUserVars.ValidFrom.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture), _
                                     "&CurrentUserEmail=", Uri.EscapeDataString(If(DTGlobalUserVars.CurrentUserEmail, "")), "&ToolVersion=", DTGlobalPrims.ToolVersion)
            PowerGridTodayWebBrowser.Navigate(depTarg)
            ' The first side-panel group's caption changes to match whichever view the next toggle
            ' will show.
            ExplorerBar1.Groups(0).Text = "Return to PowerGrid"
        Else
            pGrid.BringToFront()
            ExplorerBar1.Groups(0).Text = "PowerGrid Today"
        End If
    End Sub

    Private Sub pGrid_CellEdited(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles pGrid.CellEdited
        ' Pushes the edited cell value into the bound data straight away, so checks for changed
        ' rows can see it without the user leaving the row.
        pGrid.UpdateData()
    End Sub


    Private Sub PowerGrid_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub ExplorerBar1_ItemClick(sender As Object, e As ItemEventArgs) Handles ExplorerBar1.ItemClick
    End Sub

    Private Sub ExplorerBarContainerControl1_Paint(sender As Object, e As PaintEventArgs) Handles ExplorerBarContainerControl1.Paint

    End Sub

End Class
