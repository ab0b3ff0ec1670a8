' Posts edited grid rows through a background GridAction, and handles clipboard copy, paste and
' clear for the grid's selected cells. Posting runs in stages. PostData_PostData gathers changes
' with PostData_findChangedData, asks for confirmation, disables the grid, suspends binding and
' starts the save thread. UpdateTimer then polls saveInfo until GridActionDone, and
' PostData_saveInfo_Done writes results back into the DataTable, removes deleted rows, restores
' the grid and reports. The fields changeDataInfo and saveInfo carry state between these steps, so
' the timer may run only after saveInfo is built. Paste and clear first collect PasteValueData per
' row Id, then apply them to GRIDdataSet rows found by key while binding is suspended.
Imports System
Imports System.Collections.Generic
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing
Imports Janus.Windows.GridEX
Imports Janus.Windows
Imports System.Threading
Imports System.Data

Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

#Region "Data Posting"
    ''' <summary>
    ''' Builds a cellChangeDictionary keyed by row Id, also kept in the changeDataInfo field that
    ''' PostData_saveInfo_Done reads later. For each editable column it compares the current value
    ''' with the DataRowVersion.Original value. With useSelectedRows only selected rows in Modified
    ''' state are checked; otherwise every modified row of the m_Object table is checked.
    ''' </summary>
    Private Function PostData_findChangedData(Optional ByVal useSelectedRows As Boolean = False) As cellChangeDictionary

        Dim c As cellChange
        Dim cValue As Object = Nothing
        Dim oValue As Object = Nothing
        Dim gridFields() As String

        ' Only editable columns are compared, so edits to read-only columns never produce a
        ' cellChange.
        gridFields = GridUtil_EditableColumnsFromGrid(pGrid)

        ' A fresh dictionary replaces the one from any earlier post, and baseObject ties it to the
        ' current object.
        changeDataInfo = New cellChangeDictionary
        changeDataInfo.Clear()
        changeDataInfo.baseObject = m_Object

        If useSelectedRows Then
            Dim dRowV As DataRowView
            '10-28-09
            For Each gItem As Janus.Windows.GridEX.GridEXSelectedItem In pGrid.SelectedItems
                dRowV = gItem.GetRow.DataRow
                ' Added and unchanged rows are skipped; only Modified rows have an Original
                ' version to compare against.
                If dRowV.Row.RowState.Equals(DataRowState.Modified) Then
                    c = New cellChange
                    c.Id = dRowV.Item("Id")
                    ' A row marked for deletion is recorded as a delete only, and its field edits
                    ' are not compared.
                    If dRowV.Item("AlvoRix__MarkForDeletion") Then
                        c.IsDeleted = True
                        changeDataInfo.Add(c.Id, c)

                    Else

                        For Each gField As String In gridFields

                            ' GetCellValuesAreSame fills cValue and oValue by reference with the
                            ' string forms of the current and original values, so AddField
                            ' receives both.
                            If Not GetCellValuesAreSame(cValue, oValue, gField, dRowV.Row) Then
                                c.AddField(gField, -1, oValue, cValue)
                            End If

                        Next

                        ' A row whose edits were reverted, so its strings match again, has
                        ' ChangeCount 0 and is left out.
                        If c.ChangeCount > 0 Then
                            changeDataInfo.Add(c.Id, c)
                        End If

                    End If
                End If
            Next
        Else

            'Do the smart thing with the new data layer
            ForceGridUpdate(pGrid)
            ' Binding stays suspended during the scan, after ForceGridUpdate has committed any
            ' open cell edit to the DataTable.
            SuspendGridExBinding()
            ' The ModifiedOriginal filter selects every modified row. Indexing those DataRow
            ' objects by name still yields current values by default, so both versions reach the
            ' comparison.
            Dim chRows() As DataRow = GRIDdataSet.Tables(m_Object).Select("", "", DataViewRowState.ModifiedOriginal)
            '10-28-09
            For Each chRow As DataRow In chRows

                c = New cellChange
                c.Id = chRow("Id")
                If chRow("AlvoRix__MarkForDeletion") Then
                    c.IsDeleted = True
                    changeDataInfo.Add(c.Id, c)

                Else

                    For Each gField As String In gridFields

                        If Not GetCellValuesAreSame(cValue, oValue, gField, chRow) Then
                            c.AddField(gField, -1, oValue, cValue)
                        End If

                    Next

                    If c.ChangeCount > 0 Then
                        changeDataInfo.Add(c.Id, c)
                    End If

                End If

            Next
            ResumeGridExBinding()

        End If

        Return changeDataInfo

    End Function
    ''' <summary>
    ''' Starts a post. m_Object must name a table in GRIDdataSet that has Id and
    ''' AlvoRix__MarkForDeletion columns. The work finishes asynchronously in
    ''' PostData_saveInfo_Done, not in this method.
    ''' </summary>
    Private Sub PostData_PostData(Optional ByVal useSelectedRows As Boolean = False, Optional ByVal ExitAfterPost As Boolean = False)

        '10-28-09
        _mPostTopRow = pGrid.FirstRow
        ' The error count is reset so the completion message reports only this post's errors.
        DTGlobalLogFile.ResetErrorCount()


        ' Actually, we need to find zhich records are actively in the selection area or DB
        ' if we just do everything in the DB, we will run into issues where the user is
        ' actually simply deleting records and NOT trying to update anything because these
        ' deleted values go away in the DB.


        Dim changeDataInfo As cellChangeDictionary
        If useSelectedRows = False Then
            ForceGridUpdate(pGrid)
        End If

        'RESYNC WITH GRID
        CurrentLayout = GridSetup_GetCurrentLayout()

        ' Lets pending UI messages run before the change scan reads the table.
        Application.DoEvents()

        changeDataInfo = PostData_findChangedData(useSelectedRows)
        'Now we have changeDataInfo capture
        If changeDataInfo.Count.Equals(0) Then
            ' An empty change set ends here, before any thread, timer or grid disabling, so
            ' nothing needs restoring.
            MsgBox("No data to post", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If useSelectedRows Then
            ' Any answer but Yes aborts while the grid is still enabled and bound.
            If MsgBox("You are about to IMMEDIATELY update " & changeDataInfo.changeRowCount & " records and delete " & changeDataInfo.deleteRowCount & " records.  Continue?", MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        Else
            If MsgBox("You are about to update " & changeDataInfo.changeRowCount & " records and delete " & changeDataInfo.deleteRowCount & " records.  Continue?", MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        pgStatus.Visible = True
        pgStatus.Stat_Status = "Updating records"
        pgStatus.HideCancel()
        pgStatus.BringToFront()

        Me.Refresh()
        Application.DoEvents()

        'create a tref to start the processing
        SuspendGridExBinding()
        ' The grid stays disabled and binding suspended until PostData_saveInfo_Done, so no edits
        ' land in the table while the thread reads it.
        pGrid.Enabled = False

        DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Post Data", m_Object, "Posting data change:" & changeDataInfo.changeRowCount.ToString & " Delete:" & changeDataInfo.deleteRowCount.ToString)

        ' saveInfo is a field because the timer tick and the done handler both read it after this
        ' method returns.
        saveInfo = New GridAction()
        saveInfo.sfdcObject = m_Object
        saveInfo.Fields = getFields
        saveInfo.Types = getTypes

        saveInfo.CellChangeData = changeDataInfo
        ' ExitAfterPost makes the done handler skip writing results back and clear the scenario
        ' instead.
        saveInfo.DoNotUpdateCellsAfterPost = ExitAfterPost
        ' Changed reference fields are expanded into the related grid columns that the post should
        ' reload.
        saveInfo.ReloadFields = PostData_RelatedSearch(changeDataInfo.SaveFields(True))
        saveInfo.GridTable = GRIDdataSet.Tables(m_Object)

        ' The timer must start no later than the thread so that completion is always observed.
        UpdateTimer.Enabled = True
        saveInfo.StartProcessChangesThread()

    End Sub
    ''' <summary>
    ''' Runs on the UI thread and copies the save thread's progress into pgStatus. For example, 3725
    ''' elapsed seconds show as 01:02:05.
    ''' </summary>
    Private Sub PostData_UpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateTimer.Tick

        Dim ts As TimeSpan = DateTime.Now.Subtract(saveInfo.StartTime)
        pgStatus.Stat_totalTime = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")
        pgStatus.Stat_max = saveInfo.StatusMax
        pgStatus.Stat_currentValue = saveInfo.StatusVal
        pgStatus.Stat_Status = saveInfo.Status

        If saveInfo.GridActionDone Then
            ' The done handler turns the timer off first, so it runs once per post.
            PostData_saveInfo_Done()
        End If

    End Sub
    ''' <summary>
    ''' Completes a post on the UI thread by restoring binding, enabling the grid and reporting the
    ''' error count and log paths.
    ''' </summary>
    Private Sub PostData_saveInfo_Done()

        UpdateTimer.Enabled = False

        ' The thread found nothing to post, so only the grid and status panel are restored; no log
        ' or restore-file message follows.
        If saveInfo.nothingToPost Then
            'I have note of no records found with updates...
            ResumeGridExBinding()
            MsgBox("No data to Post", MsgBoxStyle.OkOnly)
            pgStatus.Visible = False
            pgStatus.SendToBack()

            If saveInfo.DoNotUpdateCellsAfterPost Then
                Me.Scenario_UiButtonClearScenario_Click(Nothing, Nothing)
            End If

            pGrid.Enabled = True

            Exit Sub
        End If

        If saveInfo.DoNotUpdateCellsAfterPost = False Then
            pgStatus.Stat_Status = "Updating Changed Values"
            pgStatus.Stat_currentValue = 0
            pgStatus.Stat_max = changeDataInfo.changeRowCount
            Application.DoEvents()

            'Next, grab the bits required to do the look-ups to avoid calling the grid's ugly functions
            Dim cValue As Object

            'first process what changed.  Then, 
            Dim delRow As New ArrayList
            Dim fra As FieldRetrieveData

            ' The same modified-row query as the scan, so each posted row is matched again by Id.
            ' Rows missing from the dictionary keep their pending changes.
            Dim gRows() As DataRow = GRIDdataSet.Tables(m_Object).Select("", "", DataViewRowState.ModifiedOriginal)
            For Each gRow As DataRow In gRows
                cValue = changeDataInfo.item(gRow("Id"))
                If Not IsNothing(cValue) Then
                    Dim chgValue As cellChange = DirectCast(cValue, cellChange)
                    If chgValue.IsDeleted Then
                        ' Deleted rows are only collected here and are removed after the loop.
                        delRow.Add(gRow)

                    ElseIf chgValue.success Then
                        'do compare as the value may not be =

                        For Each fra In chgValue.updatedRelatedData
                            ' Values the post returned, such as reloaded related fields, overwrite
                            ' the row. AcceptChanges then makes them the new Original, so the row
                            ' stops counting as modified. Rows that failed are not accepted and
                            ' remain modified for a later post.
                            gRow(fra.FieldName) = fra.NewValue
                        Next
                        gRow.AcceptChanges()

                    End If

                    ' Progress counts only matched rows, and DoEvents runs at 50, 100, 150 and so
                    ' on to keep the UI responsive.
                    pgStatus.Stat_currentValue += 1
                    If (pgStatus.Stat_currentValue Mod 50).Equals(0) Then Application.DoEvents()

                End If

            Next

            'need to reorganize the grid to push up new records

            If changeDataInfo.deleteRowCount > 0 Then

                For Each drw As System.Data.DataRow In delRow
                    ' Delete followed by AcceptChanges removes the row from the table at once,
                    ' instead of leaving it pending as Deleted.
                    drw.Delete()
                    drw.AcceptChanges()
                Next

                ' Renumbers the index column after rows have been removed.
                ReOrderAlvorixIndexColumn(True)
            End If
        End If



        ' The dictionary is released so a later post cannot reuse stale changes.
        changeDataInfo = Nothing

        ResumeGridExBinding()
        pGrid.Enabled = True
        ForceGridUpdate(pGrid)
        pGrid.Refresh()
        UpdateStatusDisplay()

        pgStatus.Visible = False
        pgStatus.SendToBack()

        Dim msg As String = String.Empty

        If saveInfo.DeleteError Then
            msg = "An error occurred deleting records and post data was STOPPED.  There were a total of " & DTGlobalLogFile.ErrorCount & " errors" & vbCrLf &
                      "Please reload your data to return the failed deleted rows to the grid" & vbCrLf & vbCrLf
        Else
            msg = "PowerGrid Post Data is complete and there were " & DTGlobalLogFile.ErrorCount & " errors" & vbCrLf
        End If


        ' Spaces in the path become "~" in the shown link text.
        msg += "Logfile has been saved as: " & "file://" & DTGlobalLogFile.LogFileName.Replace(" ", "~") & vbCrLf

        ' The restore-file line appears only once the save thread has set a real file name.
        If Not saveInfo.SaveFileName.ToLower.Equals("not yet provided") Then
            msg += vbCrLf & "Restore file has been saved as: " & "file://" & saveInfo.SaveFileName.Replace(" ", "~")
        End If


        ' A filter showing only changed rows would now hide the accepted rows, so the grid
        ' switches to all records. Otherwise it scrolls back to the top row saved before posting.
        If GRIDdataView.RowStateFilter.Equals(DataViewRowState.ModifiedCurrent) Then
            msg += vbCrLf & vbCrLf & "Grid was showing changed records and will now show all records"
            GridSearch1_ShowAllRecords()
        Else
            pGrid.FirstRow = _mPostTopRow
        End If

        If saveInfo.DoNotUpdateCellsAfterPost Then
            msg += vbCrLf & vbCrLf & "Grid has NOT been updated with new results and will reset when this dialog box is closed"
        End If

        DTGlobalLogFile.QuickWriteLogEntry("PowerGrid", "Post Complete", m_Object, msg)
        DTGlobalLogFile.ForceWriteLog()

        util.DMsgBox(msg, "PowerGrid Post Complete")

        If saveInfo.DoNotUpdateCellsAfterPost Then
            ' Clearing happens after the dialog closes, as the message tells the user.
            Me.Scenario_UiButtonClearScenario_Click(Nothing, Nothing)
        End If

        ' The log is flushed again so entries from clearing the scenario are written too.
        DTGlobalLogFile.ForceWriteLog()

    End Sub
    ''' <summary>
    ''' Returns Nothing when no changed field is a reference. Example: if a changed reference field
    ''' has relationship "Parent" and the grid holds "Parent.Name", then "Parent.Name" is returned.
    ''' </summary>
    Private Function PostData_RelatedSearch(ByVal checkFields() As String) As String()
        'creates an string list of fields which need to be reloaded in the grid
        'they are related to the fields provided

        Dim getFields() As String = Nothing

        Dim loopCount As Integer = 0
        Dim relatedObjects As String
        For Each fld As String In checkFields
            ' parse SOQL and determine if it is a reference field and what it is to
            If getMetaFieldType(DTGlobalMetaData.MetaDataTable(m_Object), fld).ToLower.Equals("reference") Then
                relatedObjects = getMetaFieldValue(DTGlobalMetaData.MetaDataTable(m_Object), fld, "relationship")
                ' Me.getFields is the member list of grid fields; the unqualified getFields inside
                ' this function is the local result array that shadows it.
                For Each testField As String In Me.getFields
                    If testField.ToLower.StartsWith(relatedObjects.ToLower & ".") Then
                        ' Duplicates are skipped when several reference fields share a
                        ' relationship, and ReDim Preserve grows the array by one for each new
                        ' entry.
                        If Not InListArray(testField, getFields, False) Then
                            ReDim Preserve getFields(loopCount)
                            getFields(loopCount) = testField
                            loopCount += 1
                        End If
                    End If
                Next
            End If
        Next

        Return getFields

    End Function


#End Region
    Private Sub resetSelectionSets()
        MsgBox("resetSelectionSets")
    End Sub


    Private Sub resetChangedCells()
        MsgBox("resetChangedCells")
    End Sub

    ''' <summary>
    ''' Creates three format styles: a yellow background, italic text and red text.
    ''' </summary>
    Private Sub buildSheetStyles()

        gridStyle_ChangedStyle = New Janus.Windows.GridEX.GridEXFormatStyle()
        gridStyle_ChangedStyle.BackColor = Color.LightGoldenrodYellow

        gridStyle_NoEdit = New Janus.Windows.GridEX.GridEXFormatStyle()
        gridStyle_NoEdit.FontItalic = Janus.Windows.GridEX.TriState.True

        gridStyle_Delete = New Janus.Windows.GridEX.GridEXFormatStyle()
        gridStyle_Delete.ForeColor = Color.Red

    End Sub

    ''' <summary>
    ''' Compares a cell's value string with the original DataRow value converted by DbVarAsString,
    ''' and passes both strings back by reference.
    ''' </summary>
    Private Function GetCellValuesAreSame(ByRef val1 As String, ByRef val2 As String, ByRef gCell As Janus.Windows.GridEX.GridEXCell) As Boolean

        val1 = gCell.Value.ToString
        val2 = util.DbVarAsString(gCell.Row.DataRow.row.item(gCell.Column.DataMember, DataRowVersion.Original))
        If val1.Equals(val2) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Compares the current and original versions of one field as strings, so values that convert
    ''' to the same text count as unchanged.
    ''' </summary>
    Private Function GetCellValuesAreSame(ByRef val1 As String, ByRef val2 As String, ByVal fieldName As String, ByRef dRow As DataRow) As Boolean

        val1 = util.dbVarAsString(dRow(fieldName))
        val2 = util.dbVarAsString(dRow(fieldName, DataRowVersion.Original))
        If val1.Equals(val2) Then
            Return True
        End If

        Return False

    End Function

#Region "copy/paste and such"
    ''' <summary>
    ''' Clears the editable selected cells to DBNull. Targets are gathered first as empty strings
    ''' per row Id and then applied to the DataTable with binding suspended.
    ''' </summary>
    Private Sub CopyPaste_ClearSelectedCells()

        Dim plist As New Generic.List(Of PasteValueData)
        Dim clearError As Boolean = False
        Dim clearErrorMessage As String = ""
        Dim pvdata As PasteValueData
        Dim idRow As System.Data.DataRow
        For Each selItem As Janus.Windows.GridEX.GridEXSelectedItem In pGrid.SelectedItems
            pvdata = New PasteValueData
            pvdata.Id = selItem.GetRow.DataRow.Item("Id")
            For Each selCell As GridEXCell In selItem.SelectedCells
                If Not selCell.Column.EditType.Equals(EditType.NoEdit) Then
                    pvdata.ChangeList.Add(New KeyValuePair(Of String, String)(selCell.Column.DataMember, ""))
                End If
            Next
            plist.Add(pvdata)
        Next

        If plist.Count > 0 Then
            SuspendGridExBinding()
            For Each pv As PasteValueData In plist
                ' Rows.Find needs a primary key on the table, and the Id stored for each row is
                ' used as that key.
                idRow = GRIDdataSet.Tables(m_Object).Rows.Find(pv.Id)
                For Each idItem As KeyValuePair(Of String, String) In pv.ChangeList
                    Try
                        ' A cell whose string form already matches the empty target is left
                        ' untouched, so it does not become modified.
                        If Not util.DbVarAsString(idRow(idItem.Key)).Equals(idItem.Value) Then
                            idRow(idItem.Key) = DBNull.Value
                        End If
                    Catch ex As Exception
                        ' A failing cell does not stop the loop; only the last error message is
                        ' kept for the dialog.
                        clearError = True
                        clearErrorMessage = ex.Message
                    End Try

                Next
            Next
            ResumeGridExBinding()
            UpdateStatusDisplay()

            If clearError Then
                MsgBox("There was an error clearing some of the values." & vbCrLf & vbCrLf & _
                       "Error: " & clearErrorMessage)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Copies the selected cells' display text as tab-separated lines, one per selected row. For
    ''' example, cells A,B and C,D give "A&lt;tab&gt;B" and "C&lt;tab&gt;D". Trailing Cr and Lf are
    ''' trimmed so the text does not end with an empty line.
    ''' </summary>
    Private Sub CopyPaste_SetClipboardData()
        Dim cpData As New Text.StringBuilder
        Dim cpItem As String = ""

        For Each selItem As Janus.Windows.GridEX.GridEXSelectedItem In pGrid.SelectedItems
            cpItem = ""
            For Each selCell As GridEXCell In selItem.SelectedCells
                cpItem += selCell.Text & ControlChars.Tab
            Next
            cpItem = cpItem.TrimEnd(ControlChars.Tab)
            cpData.AppendLine(cpItem)
        Next

        Clipboard.Clear()
        Clipboard.SetData(DataFormats.Text, cpData.ToString.TrimEnd(ControlChars.Lf).TrimEnd(ControlChars.Cr))
    End Sub
    ''' <summary>
    ''' Pastes clipboard rows onto the selected rows in order, and each row's values onto the
    ''' selected cells from left to right. It then continues across the remaining selColumns and, if
    ''' the clipboard has extra rows, down the following grid rows. Changes are collected with grid
    ''' events suspended, then written to the DataTable.
    ''' </summary>
    Private Sub CopyPaste_PasteClipboardData()

        Dim clipData As ArrayList = CopyPaste_GetClipboardStringArray()

        Dim cVals() As String
        Dim gridRowIndex As Integer = 0
        Dim cValIndex As Integer = 0
        Dim selItem As Janus.Windows.GridEX.GridEXSelectedItem
        Dim pasteError As Boolean = False
        Dim pvlist As New Generic.List(Of PasteValueData)
        Dim pvdata As PasteValueData
        Dim idRow As System.Data.DataRow
        Dim pasteErrorMessage As String = ""

        If Not IsNothing(clipData) Then
            '11/13/09 new 
            Dim selRow As Integer = pGrid.Row
            ' For a one-cell selection with a one-line clipboard, the cell position is remembered
            ' so the cursor returns there with editing off.
            Dim isSingleCell As Integer = -1
            Dim isSingleColumn As Integer = -1
            If pGrid.SelectedItems.Count.Equals(1) AndAlso clipData.Count.Equals(1) Then
                isSingleCell = pGrid.SelectedItems(0).Position
                isSingleColumn = pGrid.SelectedItems(0).SelectedCells(0).Column.Position
            End If

            SuspendGridEvents()
            Try
                'used this incase we need to extend values
                Dim selColumns() As String = GridUtil_ColumnsFromSelection(pGrid, clipData.item(0).length)

                For Each selItem In pGrid.SelectedItems

                    cValIndex = 0
                    cVals = CopyPaste_GetArrayRow(clipData, gridRowIndex)

                    pvdata = New PasteValueData
                    pvdata.Id = selItem.GetRow.DataRow.Item("Id")
                    pvdata.GridRow = selItem.GetRow.RowIndex

                    For Each selCell As GridEXCell In selItem.SelectedCells
                        ' Values beyond the clipboard row are ignored. A read-only cell still
                        ' advances cValIndex, so its value is dropped rather than shifted to the
                        ' next cell.
                        If cValIndex < cVals.Length Then
                            If Not selCell.Column.EditType.Equals(EditType.NoEdit) Then
                                Try
                                    ' Trim also strips the Lf left at the start of each row by
                                    ' splitting only on Cr.
                                    pvdata.ChangeList.Add(New KeyValuePair(Of String, String)(selCell.Column.DataMember, cVals(cValIndex).Trim))
                                Catch ex As Exception
                                    pasteError = True
                                    pasteErrorMessage = ex.Message
                                End Try
                            End If
                        End If
                        cValIndex += 1
                    Next

                    'do column-by-column
                    While cValIndex < selColumns.Length
                        ' Fills the columns past the selected cells by name from selColumns. An
                        ' index past the end of cVals throws, and the error is caught and
                        ' recorded.
                        If Not pGrid.CurrentTable.Columns(selColumns(cValIndex)).EditType.Equals(EditType.NoEdit) Then
                            Try
                                pvdata.ChangeList.Add(New KeyValuePair(Of String, String)(selColumns(cValIndex), cVals(cValIndex).Trim))
                            Catch ex As Exception
                                pasteError = True
                                pasteErrorMessage = ex.Message
                            End Try
                        End If
                        cValIndex += 1
                    End While

                    pvlist.Add(pvdata)
                    gridRowIndex += 1
                Next

                '11/15/09 added
                'this little trick needed to say that the ctrl-v selected two cells (single cell pasted to one, etc)
                If clipData.Count > pGrid.SelectedItems.Count Or gridRowIndex < pGrid.RowCount Then
                    'we have more rows in the clipboard than the selected rows in the grid
                    'likely, used selected one row in the grid and multiple rows in the clipboard
                    Dim rCount As Integer = pGrid.SelectedItems(0).GetRow.Position
                    ' remainingRows counts the clipboard rows without a selected row. Example: one
                    ' row selected at position 10 with four clipboard rows gives remainingRows 3,
                    ' so rows 11 to 13 are filled while they exist.
                    Dim remainingRows As Integer = clipData.Count - pGrid.SelectedItems.Count
                    If rCount + gridRowIndex < pGrid.RowCount Then
                        ' Moving the current row lets CurrentRow supply the Id of each extra row.
                        pGrid.Row = rCount + gridRowIndex
                        While rCount + gridRowIndex < pGrid.RowCount And remainingRows > 0

                            cVals = CopyPaste_GetArrayRow(clipData, gridRowIndex)

                            pvdata = New PasteValueData
                            pvdata.Id = pGrid.CurrentRow.DataRow.Item("Id")

                            For cValIndex = 0 To UBound(selColumns)
                                If Not pGrid.CurrentTable.Columns(selColumns(cValIndex)).EditType.Equals(EditType.NoEdit) Then
                                    Try
                                        pvdata.ChangeList.Add(New KeyValuePair(Of String, String)(selColumns(cValIndex), cVals(cValIndex).Trim))
                                    Catch ex As Exception
                                        pasteError = True
                                        pasteErrorMessage = ex.Message
                                    End Try
                                End If
                            Next

                            pvlist.Add(pvdata)
                            remainingRows -= 1
                            gridRowIndex += 1
                            ' The current row stops at the last grid row; the loop condition also
                            ' limits the rows by RowCount.
                            If pGrid.Row < pGrid.RowCount - 1 Then
                                pGrid.Row += 1
                            End If

                        End While
                    End If
                End If
                '11/15/09 end change

            Catch ex As Exception
                pasteError = True
                pasteErrorMessage = ex.Message
            End Try
            ' Events are resumed before the DataTable is written, whether or not collection threw.
            ResumeGridEvents()

            If pvlist.Count > 0 Then
                SuspendGridExBinding()
                For Each pv As PasteValueData In pvlist
                    idRow = GRIDdataSet.Tables(m_Object).Rows.Find(pv.Id)
                    For Each idItem As KeyValuePair(Of String, String) In pv.ChangeList
                        Try
                            If Not util.DbVarAsString(idRow(idItem.Key)).Equals(idItem.Value) Then
                                ' An empty pasted value becomes DBNull. Other values are converted
                                ' using the field's soaptype from the metadata before assignment.
                                If idItem.Value.Length.Equals(0) Then
                                    idRow(idItem.Key) = DBNull.Value
                                Else
                                    idRow(idItem.Key) = util.DbVarAsString(idItem.Value, util.getMetaFieldVariableExtended(DTGlobalMetaData.MetaDataTable(m_Object), idItem.Key, "soaptype"), True, "AlvoRix__Error")
                                End If
                            End If
                        Catch ex As Exception
                            pasteError = True
                            pasteErrorMessage = ex.Message
                            'now what?
                        End Try

                    Next
                Next
                ResumeGridExBinding()
                UpdateStatusDisplay()

            End If
            If isSingleCell >= 0 Then
                pGrid.Row = isSingleCell
                pGrid.Col = isSingleColumn
                pGrid.EditMode = EditMode.EditOff
            End If

            ' Only the last error message is shown, and values that failed are not written.
            If pasteError Then
                MsgBox("There was an error pasting some of the values." & vbCrLf & vbCrLf & _
                       "Error: " & pasteErrorMessage & vbCrLf & vbCrLf & _
                       "Invalid values were not pasted")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the clipboard text as rows of tab-split strings, split on Cr. Missing or
    ''' whitespace-only text returns Nothing, so paste does nothing.
    ''' </summary>
    Private Function CopyPaste_GetClipboardStringArray() As ArrayList

        Dim [cstr] As String = Clipboard.GetData(DataFormats.Text)
        If IsNothing([cstr]) Then
            Return Nothing
        End If
        Dim x = [cstr].Trim.Length
        If x.Equals(0) Then
            Return Nothing
        End If

        Dim ar() As String = [cstr].Split(ControlChars.Cr)
        Dim lastEL As String = ar(UBound(ar)).Trim

        'this is an attempt to remove a trailing line if exists

        While lastEL.Length.Equals(0)
            ' Trailing empty lines are dropped. Because the text is not all whitespace, a
            ' non-empty element remains and the loop stops before the array empties.
            ReDim Preserve ar(UBound(ar) - 1)
            lastEL = ar(UBound(ar)).Trim
        End While

        Dim clipData As New ArrayList
        For i As Integer = 0 To ar.Length - 1
            clipData.Add(ar(i).Split(ControlChars.Tab))
        Next

        FixClipArrayList(clipData)

        Return clipData

    End Function
#End Region

End Class
